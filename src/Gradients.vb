''' <summary>
''' Prepares the geometry for a gradient over a hand-drawn border and rotates point sets about a
''' centre. pregrad1 rotates a copy of the border by the gradient angle, shifts it so its bounding
''' box starts at zero, stores the size and offsets in isets, then passes the result to manualinst
''' and manualautomatic. rotate turns the shared rtn1 points about the centre of the isets logical
''' area. Both routes end in prorotate, with alphaishod supplying each point's angle.
''' </summary>
Module Gradients
    Dim wiinitial, heinitial, ofwiinitial, ofheinitial As Integer
    Dim wi, he, ofwi, ofhe As Integer

    Public Sub pregrad1(ByRef handdrborder As Integer(,), alphagr As Single)
        Dim alpha As Single
        Dim beta As Single
        Dim sigma As Single
        Dim contins As Integer

        If contins < 2 Then contins = 2
        contins = 100
        Dim funct As Integer
        Dim i As Integer
        Dim arr1(,) As Integer
        Dim ymin, ymax, xmin, xmax As Integer
        Dim ubd, xmin1, ymin1 As Integer
        Dim arr(,) As Integer
        ubd = UBound(handdrborder, 2)
        ReDim arr(1, ubd)
        For i = 0 To ubd
            arr(0, i) = handdrborder(0, i)
            arr(1, i) = handdrborder(1, i)
        Next
        alpha = 180
        beta = alphagr
        sigma = -alphagr
        ' AlphaGradient keeps 180 minus the requested angle, while the points themselves turn by
        ' alphagr.
        AlphaGradient = sigma + alpha
        rotate2(arr, beta)
        ' Outputs are min y, max y, min x, max x, in that order. For x from 10 to 60, xmin is 10
        ' and logicalX is 50.
        selofselect2(arr, ymin, ymax, xmin, xmax)
        ' Shifting by the minima puts the rotated box at the origin, so logicalX and logicalY are
        ' its width and height.
        For i = 0 To UBound(arr, 2)
            arr(0, i) = arr(0, i) - xmin
            arr(1, i) = arr(1, i) - ymin
        Next
        isets.logicalX = xmax - xmin
        isets.logicalY = ymax - ymin
        isets.funcs = funct
        ubd = UBound(arr, 2)
        ReDim arr1(1, ubd)
        For i = 0 To ubd
            arr1(0, i) = arr(0, i)
            arr1(1, i) = arr(1, i)
        Next
        ' The shifted copy is turned back by -alphagr about its own box centre; its negative
        ' minima become the offsets, e.g. an xmin1 of -12 gives offsetlogicalX 12.
        rotate2(arr1, sigma)
        selofselect2(arr1, ymin1, ymax, xmin1, xmax)
        isets.offsetlogicalX = 0 - xmin1
        isets.offsetlogicalY = 0 - ymin1
        ' With contins at 100 and funct still 0, contup is logicalX and contleft is logicalY, so
        ' amountoflines1 ends up as the rotated height.
        isets.contup = isets.logicalX * contins / 100
        If funct = 2 Then
            isets.contleft = isets.logicalY * contins / 100
            isets.contup = isets.logicalX * 0.25
        Else
            isets.contleft = isets.logicalY
        End If

        manualinst(arr)
        manualautomatic(isets.logicalX, isets.logicalY, isets.offsetlogicalX, isets.offsetlogicalY, 1)
        horizontallines = 1
        amountoflines1 = isets.contleft
    End Sub

    Private Sub selofselect2(ByRef linecor As Integer(,), ByRef updownmin As Integer, ByRef updownmax As Integer, ByRef leftrightmin As Integer, ByRef leftrightmax As Integer)
        ' Bounds start at ±200000, so coordinates are assumed to lie inside that range; an empty
        ' array leaves these seeds, and points past index maximumpointsselectiion are ignored.
        updownmin = 200000
        updownmax = -200000
        leftrightmin = 200000
        leftrightmax = -200000
        For i = 0 To UBound(linecor, 2)
            If i > maximumpointsselectiion Then Exit For
            leftrightmin = IIf(leftrightmin < linecor(0, i), leftrightmin, linecor(0, i))
            leftrightmax = IIf(leftrightmax > linecor(0, i), leftrightmax, linecor(0, i))
            updownmin = IIf(updownmin < linecor(1, i), updownmin, linecor(1, i))
            updownmax = IIf(updownmax > linecor(1, i), updownmax, linecor(1, i))
        Next
    End Sub
    Private Sub rotate2(ByRef linecor As Integer(,), ByVal Alpha As Single)
        Dim stpt1, stpt2 As Double
        Dim len1, len2 As Integer
        Dim wid1, wid2 As Integer
        stpt1 = 100000
        stpt2 = 100000
        Dim j As Integer
        j = UBound(linecor, 2)
        Dim alpharad As Single
        alpharad = Math.PI * Alpha / 180
        selofselect2(linecor, len1, len2, wid1, wid2)
        ' Both values were just set to 100000, so the pivot is the bounding-box centre, e.g. x
        ' from 10 to 60 gives 35.
        If stpt1 = 100000 Or stpt2 = 100000 Then
            stpt1 = wid1 + (wid2 - wid1) / 2
            stpt2 = len1 + (len2 - len1) / 2
        End If
        prorotate(linecor, j, stpt1, stpt2, alpharad)
    End Sub

    Public Sub rotate(ByVal linelength As Integer, ByVal alpha As Integer)
        Dim alpharad As Single
        ' Subtracting 180 means an alpha of 180 leaves the points where they are.
        alpharad = Math.PI * (alpha - 180) / 180
        Dim xcentr, ycentr As Double
        xcentr = isets.logicalX / 2 + isets.offsetlogicalX
        ycentr = isets.logicalY / 2 + isets.offsetlogicalY
        prorotate(rtn1, linelength, xcentr, ycentr, alpharad)
    End Sub

    Private Sub prorotate(ByRef rt As Integer(,), ByVal linelength As Integer, ByVal xcentr As Double, ByVal ycentr As Double, ByVal alpharad As Single)
        Dim xrez, yrez As Double
        Dim rastoyanie As Single
        Dim deltax, deltay As Double
        ' linelength is the last index, inclusive. Writing the Double results back into the
        ' Integer array rounds them, so repeated rotations accumulate rounding.
        For k = 0 To linelength
            deltax = rt(0, k) - xcentr
            deltay = rt(1, k) - ycentr
            rastoyanie = Math.Sqrt(deltax * deltax + deltay * deltay)
            xrez = xcentr + rastoyanie * Math.Cos(alphaishod(deltax, deltay, alpharad))
            yrez = ycentr + rastoyanie * Math.Sin(alphaishod(deltax, deltay, alpharad))
            rt(0, k) = xrez
            rt(1, k) = yrez
        Next
    End Sub

    ''' <summary>
    ''' Returns the polar angle of (x, y) plus alpharad by taking the absolute arctangent and
    ''' placing it in its quadrant, e.g. x -1, y 1 gives Atan of -1, made π/4, then π minus that,
    ''' 3π/4.
    ''' </summary>
    Function alphaishod(ByVal x As Single, y As Single, ByVal alpharad As Single) As Single
        Dim pr As Double
        If x = 0 Then
            If y > 0 Then
                pr = piontwo
            Else
                pr = piontwo + Math.PI
            End If
        ElseIf y = 0 Then
            If x > 0 Then
                pr = 0
            Else
                pr = Math.PI
            End If
        Else
            pr = Math.Atan(y / x)
            If pr < 0 Then pr = -pr

            If x > 0 And y > 0 Then
                pr = pr
            ElseIf x > 0 And y < 0 Then
                pr = twopi - pr
            ElseIf x < 0 And y > 0 Then
                pr = Math.PI - pr
            Else
                pr = Math.PI + pr
            End If
        End If
        Return alpharad + pr
    End Function


End Module
