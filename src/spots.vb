''' <summary>
''' Samples the colours along a user-drawn outline on a bitmap, then hands work to the concentric,
''' linear or redeye routines according to the mode picked in modedialog. setmode must run first,
''' because it fills the shared border arrays and the dialog's centre colour and lets the user set
''' the mode that grad, amountoflines and curmode read afterwards. Before sampling, the outline is
''' closed and the gaps between its points are filled with interpolated points, so the colours are
''' read along an unbroken path.
''' </summary>
Module spots
    ''' <summary>
    ''' Returns False only when the dialog is cancelled; scratches mode does no extra work here.
    ''' </summary>
    Public Function setmode(ByRef bmcurrent As Bitmap, ByRef regn As Point()) As Boolean
        ' Sampling happens before ShowDialog, so modedialog already holds the averaged centre
        ' colour when it opens.
        getcolorcentr(bmcurrent, regn)
        modedialog.ShowDialog()
        If modedialog.Cancel Then Return False
        If modedialog.currentmode = spotsmodes.spots Then
            Call concentric.gradientmupconc()
        ElseIf modedialog.currentmode = spotsmodes.redeyes Then
            redeys.reds(bmcurrent, regn)
        ElseIf modedialog.currentmode = spotsmodes.scratches Then


        End If
        Return True
    End Function
    Public Sub grad(ByRef pathcoord As Point(), ByRef colorsofline As Integer(), i As Integer)
        If modedialog.currentmode = spotsmodes.spots Then
            Call concentric.gradientmupafterconc(pathcoord, colorsofline, i)
        ElseIf modedialog.currentmode = spotsmodes.scratches Then
            ' The index is shifted by two in scratches mode, which matches amountoflines reporting
            ' the linear line count minus 2.
            i += 2
            Call linear.gradientmupafter(pathcoord, colorsofline, i)
        End If
    End Sub
    ''' <summary>
    ''' The concentric routine draws whatever the current mode is.
    ''' </summary>
    Public Sub drline(ByRef bmcurrent As Bitmap, ByRef pathcoord As Point(), ByRef colorsofline As Integer(), i As Integer, drwidth As Integer)
        Call concentric.DrMultiLineconcentr(bmcurrent, pathcoord, colorsofline, drwidth)
    End Sub
    Public Sub gradientmup(ByRef bmcurrent As Bitmap, ByRef inpcoordinates As Point(), Startpointgrd As Point, Endpointgrd As Point)
        Call linear.gradientmup(bmcurrent, inpcoordinates, Startpointgrd, Endpointgrd)
    End Sub
    Public WriteOnly Property Eyedroppercolor As Color
        Set(value As Color)
            modedialog.Eyedroppercolor = value
        End Set
    End Property
    Public ReadOnly Property amountoflines As Integer
        Get
            If curmode = spotsmodes.spots Then
                Return m_amountoflinesconc
            ElseIf curmode = spotsmodes.scratches Then
                Return m_amountoflineslinear - 2
            End If
            ' Redeyes, and any other mode, report zero lines.
            Return 0
        End Get
    End Property
    Public ReadOnly Property curmode As Integer
        Get
            Return modedialog.currentmode
        End Get
    End Property
    Private Sub getcolorcentr(ByRef bmcurrent As Bitmap, ByRef inpcoordinates As Point())
        Dim bordercolor, centrcolor As Color, colorr, colorg, colorb As Single, xcur, ycur As Integer
        Dim oneinp(0) As Point
        ' inpcoordinates is passed on ByRef, so the caller's array may come back with one extra
        ' closing point appended.
        Call correctarray(inpcoordinates, oneinp)

        Dim amounpt As Integer = UBound(oneinp)
        ReDim colorsbordr(amounpt), colorsbordg(amounpt), colorsbordb(amounpt), colordeltar(amounpt), colordeltag(amounpt), colordeltab(amounpt)
        ReDim xbord(amounpt), ybord(amounpt), xdelta(amounpt), ydelta(amounpt)
        Dim width As Integer = bmcurrent.Width, height As Integer = bmcurrent.Height
        colorr = 0
        colorg = 0
        colorb = 0
        ' Coordinates are clamped so GetPixel never reads outside the bitmap, e.g. x = -5 becomes
        ' 0 and x = width + 3 becomes width - 1.
        For i = 0 To amounpt

            If oneinp(i).X < 0 Then
                xcur = 0
            ElseIf oneinp(i).X > width - 1 Then
                xcur = width - 1
            Else
                xcur = oneinp(i).X
            End If

            If oneinp(i).Y < 0 Then
                ycur = 0
            ElseIf oneinp(i).Y > height - 1 Then
                ycur = height - 1
            Else
                ycur = oneinp(i).Y
            End If

            xbord(i) = xcur
            ybord(i) = ycur
            bordercolor = bmcurrent.GetPixel(xcur, ycur)
            colorsbordr(i) = bordercolor.R
            colorsbordg(i) = bordercolor.G
            colorsbordb(i) = bordercolor.B
            colorr += bordercolor.R
            colorg += bordercolor.G
            colorb += bordercolor.B
        Next
        ' The mean runs over all amounpt + 1 samples, e.g. reds 10, 20, 30 give 60 / 3 = 20. The
        ' starting point is sampled twice, because the closed path ends where it began.
        colorr /= (amounpt + 1)
        colorg /= (amounpt + 1)
        colorb /= (amounpt + 1)
        centrcolor = Color.FromArgb(CInt(colorr), CInt(colorg), CInt(colorb))

        modedialog.centrcolor = centrcolor
    End Sub
    Private Sub correctarray(ByRef mousepoints As Point(), ByRef shortlines As Point())
        Dim x1mouse, y1mouse, x2mouse, y2mouse, amounpt As Integer

        amounpt = UBound(mousepoints)
        ' An open outline is closed by appending its first point. A single-point outline is
        ' already equal at both ends, so the loop below does nothing and only that point is kept.
        If mousepoints(0) <> mousepoints(amounpt) Then
            ReDim Preserve mousepoints(amounpt + 1)
            mousepoints(UBound(mousepoints)) = mousepoints(0)
        End If
        ReDim shortlines(0)
        shortlines(0) = mousepoints(0)

        For i = 0 To UBound(mousepoints) - 1
            ' Skipping repeated consecutive points stops them from adding duplicate samples
            ' through twopoints' else branch.
            If mousepoints(i) <> mousepoints(i + 1) Then
                x1mouse = mousepoints(i).X
                y1mouse = mousepoints(i).Y
                x2mouse = mousepoints(i + 1).X
                y2mouse = mousepoints(i + 1).Y
                twopoints(shortlines, x1mouse, y1mouse, x2mouse, y2mouse)
            End If
        Next
        amounpt = UBound(shortlines)

    End Sub
    Private Sub twopoints(ByRef shortlines As Point(), X1 As Integer, Y1 As Integer, X2 As Integer, Y2 As Integer)
        Dim k As Single, z As Single, betwlines As Integer, lastpoint As Integer, elemnum As Integer
        lastpoint = UBound(shortlines)

        ' A segment longer than one pixel on either axis is cut into steps along its longer axis.
        ' For example, (0,0) to (4,2) gives betwlines 4, k 1 and z 0.5, which adds (1,0), (2,1)
        ' and (3,2), because CInt rounds halves to even, and then the endpoint (4,2).
        If (Math.Abs(X1 - X2) > 1 Or Math.Abs(Y1 - Y2) > 1) Then
            If Math.Abs(X1 - X2) > Math.Abs(Y1 - Y2) Then
                betwlines = Math.Abs(X2 - X1)
            Else
                betwlines = Math.Abs(Y2 - Y1)
            End If
            k = (X2 - X1) / betwlines
            z = (Y2 - Y1) / betwlines
            ' The array grows by betwlines slots: betwlines - 1 interpolated points plus the
            ' endpoint.
            ReDim Preserve shortlines(lastpoint + betwlines)
            For a = 1 To betwlines - 1
                elemnum = lastpoint + a
                shortlines(elemnum).X = CInt(X1 + a * k)
                shortlines(elemnum).Y = CInt(Y1 + a * z)
            Next
            lastpoint += betwlines
            shortlines(lastpoint).X = X2
            shortlines(lastpoint).Y = Y2
        Else
            ' Points that are adjacent, including diagonally, need no interpolation, so only the
            ' endpoint is appended.
            lastpoint += 1
            ReDim Preserve shortlines(lastpoint)
            shortlines(lastpoint).X = X2
            shortlines(lastpoint).Y = Y2
        End If
    End Sub

End Module
