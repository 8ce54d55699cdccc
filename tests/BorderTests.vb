''' <summary>
''' The border that scratches fill along, built by manualbordinst from an outline.
''' </summary>
<TestFixture>
Public Class BorderTests

    <Test>
    Public Sub AnOutlineAwayFromTheCornerIsScaledIntoItsBounds()
        ' Two rows of five coordinates tracing a closed 40 by 40 square, its last point repeating
        ' the first.
        Dim outline(,) As Integer = {{50, 90, 90, 50, 50}, {20, 20, 60, 60, 20}}
        isets.contup = 11
        manualinst(outline)
        manualautomatic(isets.logicalX, isets.logicalY, isets.offsetlogicalX, isets.offsetlogicalY, 1)
        For jj = 1 To isets.contup
            ' Row 1 of each column is the top and row 3 the bottom; both, taken relative to the Y
            ' offset, must lie within the logical height.
            Assert.That(decl.Border(1, jj) - isets.offsetlogicalY, [Is].InRange(0, isets.logicalY), "top of column " & jj)
            Assert.That(decl.Border(3, jj) - isets.offsetlogicalY, [Is].InRange(0, isets.logicalY), "bottom of column " & jj)
        Next
    End Sub
End Class
