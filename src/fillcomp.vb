' Takes a selection polygon, checks it and turns it into gradient lines whose points are read back
' one at a time. setcolorsandcurvepoints stores the polygon in inputareaborder and keeps its
' top-left bound. gradientdirection then reads inputareaborder, sets colorsdirection, derives an
' angle and passes the points on to pregrad1. linebuilding(i) builds line i from Border into rtn1,
' and resultX and resultY return its points shifted by the stored bound, so
' setcolorsandcurvepoints must run before them.
Option Strict Off
Option Explicit On

Module fillcomp

#Region "selection of pixels in selection"

    ' установить цвета и координаты границ
    Private ofx, ofy As Integer
    ''' <summary>
    ''' Copies the selection into inputareaborder and keeps the top-left corner of its bounds for
    ''' resultX and resultY. Fewer than three points are rejected before anything changes, and
    ''' then it returns False.
    ''' </summary>
    Public Function setcolorsandcurvepoints(ByRef inputcoordinates() As Point) As Boolean
        Dim i As Integer
        Dim ubdinput As Integer
        Dim updownmin, updownmax, leftrightmin, leftrightmax As Integer

        Dim rtn(,) As Integer


        ubdinput = UBound(inputcoordinates)
        If ubdinput < 2 Then  ' если без координат ....
            MsgBox(("Select image area, please"))
            Return False
        End If
        ReDim inputareaborder(ubdinput)
        ReDim rtn(1, ubdinput)


        For i = 0 To ubdinput
            inputareaborder(i).X = inputcoordinates(i).X
            inputareaborder(i).Y = inputcoordinates(i).Y

            rtn(0, i) = inputcoordinates(i).X
            rtn(1, i) = inputcoordinates(i).Y

        Next

        Call selofselect2(rtn, updownmin, updownmax, leftrightmin, leftrightmax)
        ofx = leftrightmin
        ofy = updownmin
        Return True
    End Function


    Public ReadOnly Property amountoflines() As Integer
        Get
            amountoflines = amountoflines1
        End Get
    End Property
    Public ReadOnly Property linelength() As Integer
        Get
            linelength = linelength1
        End Get
    End Property

    Public Function resultX(ByVal i As Integer) As Integer



        ' With ofx 100 and rtn1(0, i) 50 this returns 150. i should not exceed linelength.
        resultX = rtn1(0, i) + ofx


    End Function


    Public Function resultY(ByVal i As Integer) As Integer

        resultY = rtn1(1, i) + ofy

    End Function

#End Region

#Region "build coordinates"

    Public Sub linebuilding(ByVal i As Integer)
        Dim linelength, j As Integer

        ' Lines are numbered 0 to amountoflines1, and a larger i leaves rtn1 unchanged.
        If i > amountoflines1 Then Exit Sub

        ' The local linelength hides the property of the same name. contup must not exceed
        ' maximumpointsselectiion, the last column of rtn1.
        linelength = isets.contup
        ReDim rtn(1, linelength)

        For j = 0 To linelength

            ' Line i moves each border point by the fraction i / (amountoflines1 + 1) of the
            ' offsets in Border rows 4 and 5, subtracting for X and adding for Y. With Border(0,
            ' j) 100, Border(4, j) 60, five lines and i 3, X is 100 - 180 / 6 = 70.
            rtn(0, j) = CInt(Border(0, j) - Border(4, j) * (i) / (amountoflines1 + 1))
            rtn(1, j) = CInt(Border(1, j) + Border(5, j) * (i) / (amountoflines1 + 1))

        Next

        ' linelength1 is the last index, one less than the point count.
        linelength1 = UBound(rtn, 2)

        For j = 0 To linelength1
            rtn1(0, j) = rtn(0, j)
            rtn1(1, j) = rtn(1, j)
        Next

        If AlphaGradient <> 180 Then
            Call rotate(linelength1, AlphaGradient)
        End If


    End Sub

    'Determines the direction of gradient coloring
    Public Function gradientdirection(ByVal startpoint As Point, ByVal endpoint As Point) As Integer

        Dim k As Single
        Dim dx, dy As Integer
        Dim i As Integer
        Dim ubdinput As Integer
        Dim rtn(,) As Integer
        Dim updowmax, leftrigmax, leftrigmin, updownmin As Integer
        Dim direction As Integer

        dx = startpoint.X - endpoint.X
        dy = startpoint.Y - endpoint.Y

        ' A start below the end gives 1 and a start above gives 0. On equal Y, a start right of
        ' the end gives 0 and a start left of it gives 1. Identical points return 0 before
        ' colorsdirection is set.
        If startpoint.Y > endpoint.Y Then ' start point lower end point
            direction = 1
        ElseIf (startpoint.Y < endpoint.Y) Then 'start point higher end point
            direction = 0
        ElseIf startpoint.X > endpoint.X Then
            direction = 0
        ElseIf startpoint.X < endpoint.X Then
            direction = 1
        Else
            direction = 0
            Return 0
        End If
        colorsdirection = direction

        k = CSng(90 - alphaishod(dx, dy, 0) * 90 / Math.PI)

        ' The angle is atan(dx / dy) in degrees, between -90 and 90. A start of (100, 200) and an
        ' end of (200, 100) give -45, and a horizontal drag gives 90.
        If dy = 0 Then
            k = 90
        Else
            k = CSng(Math.Atan(dx / dy) * 180 / Math.PI)
        End If

        ubdinput = UBound(inputareaborder)
        ReDim rtn(1, ubdinput)
        For i = 0 To ubdinput

            rtn(0, i) = inputareaborder(i).X
            rtn(1, i) = inputareaborder(i).Y

        Next
        ' вычислить максимальную и минимальную точки линии выделения
        Call selofselect2(rtn, updownmin, updowmax, leftrigmin, leftrigmax)

        ' The maxima become the width and height. colorsdirection is already set even when this
        ' size check fails.
        leftrigmax = leftrigmax - leftrigmin
        updowmax = updowmax - updownmin
        'высчитывает минимальные габариты прямоуголника внутри выделения
        If leftrigmax < 3 Or updowmax < 3 Then

            MsgBox("Select image area, please")
            Return (0)
        End If


        Call pregrad1(rtn, k)

        Return 1


    End Function

#End Region

#Region "Procedure SELOFSELECT2"


    Private Sub selofselect2(ByRef linecor(,) As Integer, ByRef updownmin As _
    Integer, ByRef updownmax As Integer, ByRef leftrightmin As Integer, ByRef leftrightmax As Integer)

        ' return value updown - it's minimum from updowns coordinates of selection
        ' return value leftright - it's minimum from rightleft coordinates of selection

        Dim i As Integer
        Dim j As Integer

        ' The sentinels assume coordinates within plus or minus 200000.
        updownmin = 200000
        updownmax = -200000
        leftrightmin = 200000
        leftrightmax = -200000
        j = UBound(linecor, 2)
        For i = 0 To j

            ' Only the first maximumpointsselectiion + 1 points are measured.
            If i > maximumpointsselectiion Then Exit For

            leftrightmin = IIf(leftrightmin < linecor(0, i), leftrightmin, linecor(0, i))
            leftrightmax = IIf(leftrightmax > linecor(0, i), leftrightmax, linecor(0, i))
            updownmin = IIf(updownmin < linecor(1, i), updownmin, linecor(1, i))
            updownmax = IIf(updownmax > linecor(1, i), updownmax, linecor(1, i))
        Next
    End Sub

#End Region


End Module
