' Builds a linear colour gradient over a selection by sampling the bitmap along its first and last
' lines, then blending between them for each line in between. gradientmup must run first. It has
' fillcomp set up the selection and direction, and stores the line count in
' decl.m_amountoflineslinear. It also keeps the first line's colours and the per-point change to
' the last line in the module arrays. gradientmupafter then rebuilds line i and scales that change
' by the line's position.
Option Explicit On

Module linear
    Private colorsup(,) As Integer
    Private colorsdelta(,) As Integer

    Public Sub gradientmup(ByRef bmcurrent As Bitmap, ByRef inpcoordinates() As Point, _
        ByVal Startpointgrd As Point, ByVal Endpointgrd As Point)

		Dim clCurrent As Color, xcur As Integer, _
			ycur As Integer, amountoflinesgrd As Integer, _
			c3 As Integer, k As Integer, linelengthp As Integer

		' Equal start and end points give no direction; this exit comes before the reset below, so
		' the previous line count stays.
		If (Startpointgrd.X = Endpointgrd.X) And (Startpointgrd.Y = Endpointgrd.Y) Then Exit Sub

		' A selection that is rejected leaves no lines, so nothing is drawn from the last one's border.
		decl.m_amountoflineslinear = 0
		If Not fillcomp.setcolorsandcurvepoints(inpcoordinates) Then Exit Sub
		amountoflinesgrd = fillcomp.gradientdirection(Startpointgrd, Endpointgrd)
		If amountoflinesgrd = 0 Then Exit Sub
		decl.m_amountoflineslinear = fillcomp.amountoflines
		If decl.m_amountoflineslinear < 1 Then Exit Sub

		Call fillcomp.linebuilding(1)
		linelengthp = fillcomp.linelength
		ReDim colorsup(2, linelengthp), colorsdelta(2, linelengthp)

		For c3 = 0 To linelengthp
			xcur = fillcomp.resultX(c3) : ycur = fillcomp.resultY(c3)
			' Points off the bitmap are clamped to its nearest edge so GetPixel stays in range.
			If xcur > bmcurrent.Width - 1 Then xcur = bmcurrent.Width - 1
			If ycur > bmcurrent.Height - 1 Then ycur = bmcurrent.Height - 1
			If xcur < 0 Then xcur = 0
			If ycur < 0 Then ycur = 0
			clCurrent = bmcurrent.GetPixel(xcur, ycur)
			colorsup(0, c3) = clCurrent.R : colorsup(1, c3) = clCurrent.G : colorsup(2, c3) = clCurrent.B
		Next c3
		Call fillcomp.linebuilding(decl.m_amountoflineslinear)
		' Point k of the last line is paired with point k of the first, over the first line's
		' index range.
		For k = 0 To linelengthp
			xcur = fillcomp.resultX(k) : ycur = fillcomp.resultY(k)
			If xcur > bmcurrent.Width - 1 Then xcur = bmcurrent.Width - 1
			If ycur > bmcurrent.Height - 1 Then ycur = bmcurrent.Height - 1
			If xcur < 0 Then xcur = 0
			If ycur < 0 Then ycur = 0
			clCurrent = bmcurrent.GetPixel(xcur, ycur)
			colorsdelta(0, k) = clCurrent.R - colorsup(0, k) : colorsdelta(1, k) = clCurrent.G - colorsup(1, k) : _
				colorsdelta(2, k) = clCurrent.B - colorsup(2, k)
		Next k

	End Sub

	Public Sub gradientmupafter(ByRef pathcoord() As Point, ByRef colorsofline _
		() As Integer, ByVal i As Integer)

		Dim fraction As Single, blue As Integer, green As Integer, red As Integer, c3 As Integer
		Call fillcomp.linebuilding(i) : If fillcomp.linelength < 1 Then Exit Sub
		ReDim pathcoord(fillcomp.linelength)
		For c3 = 0 To fillcomp.linelength
			pathcoord(c3).X = fillcomp.resultX(c3) : pathcoord(c3).Y = fillcomp.resultY(c3)
		Next c3
		If decl.m_amountoflineslinear > 1 Then fraction = (i - 1) / (decl.m_amountoflineslinear - 1)
		ReDim colorsofline(fillcomp.linelength)
		For c3 = 0 To fillcomp.linelength
			red = colorsup(0, c3) + colorsdelta(0, c3) * fraction
			green = colorsup(1, c3) + colorsdelta(1, c3) * fraction
			blue = colorsup(2, c3) + colorsdelta(2, c3) * fraction
			colorsofline(c3) = RGB(red, green, blue)
		Next c3

	End Sub

End Module
