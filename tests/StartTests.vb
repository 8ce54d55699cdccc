<TestFixture>
Public Class StartTests

    <Test>
    Public Sub MainFormShowsTheStartPicture()
        Dim start As Bitmap = My.Resources._1g14
        Using form As New Form1
            form.Show()
            Application.DoEvents()
            Assert.That(form.Pic11.Image, [Is].SameAs(form.bmcurrent))
            Assert.That(form.bmcurrent.Size, [Is].EqualTo(start.Size))
            Assert.That(form.bmcurrent.GetPixel(start.Width \ 2, start.Height \ 2), [Is].EqualTo(start.GetPixel(start.Width \ 2, start.Height \ 2)))
        End Using
    End Sub

    <Test>
    Public Sub AboutOpensAgainAfterOk()
        Dim shown As Integer
        Dim answer As EventHandler = Sub(s, e)
                                         If aboutform.Visible Then
                                             shown += 1
                                             aboutform.BeginInvoke(Sub() aboutform.OKButton.PerformClick())
                                         End If
                                     End Sub
        AddHandler aboutform.VisibleChanged, answer
        Using form As New Form1
            form.Show()
            form.AboutToolStripMenuItem.PerformClick()
            form.AboutToolStripMenuItem.PerformClick()
        End Using
        RemoveHandler aboutform.VisibleChanged, answer
        Assert.That(shown, [Is].EqualTo(2))
    End Sub
End Class
