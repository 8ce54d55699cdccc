' Produces a closed outline of LogicX by LogicY as integer points. setparameters clamps both sizes
' to at least 2 and makes one column per unit of width. It then has borderinst fill border3 with
' two depths per column: the top edge below the box top and the bottom edge above the box bottom.
' ShapeOutput calls resul to turn columns into x and depths into y, and drops repeated consecutive
' points. setparameters must precede ShapeOutput so border3 matches the size.
Option Explicit On

Public Class ovalrectangle

	Private Const PI As Single = 3.1415927
	''' <summary>
	''' contupd is the last column index and contleftd the full height in depth units; shpparam1,
	''' shpparam2 and shpparam3 are percentages read by the shape functions.
	''' </summary>
	Dim shpparam2 As Int32, contleft As Int32, contup As Int32, dcontup As Int32, shpparam1 As Int32, shpparam3 As Int32,
		shapes As Int32, contupd As Int32, contleftd As Int32
	Private midlx As Double, m_chckelipserect As Int32
	Private border3(,) As Single, border1(,) As Single
	Private isets As isetings
	Private rtn(,) As Double
	Private m_logicalX As Int32, m_logicalY As Int32, m_logicalXold As Int32,
		m_logicalYold As Int32, m_OflogicalX As Int32, m_OflogicalY As Int32

	Public Property LogicX() As Int32
		Get
			Return m_logicalX
		End Get
		Set(ByVal Value As Int32)
			m_logicalX = Value : m_logicalXold = m_logicalX
		End Set
	End Property
	Public Property LogicY() As Int32
		Get
			Return m_logicalY
		End Get
		Set(ByVal Value As Int32)
			m_logicalY = Value : m_logicalYold = m_logicalY
		End Set
	End Property
	Public Property OfsetLogicX() As Int32
		Get
			Return m_OflogicalX
		End Get
		Set(ByVal Value As Int32)
			m_OflogicalX = Value
		End Set
	End Property
	Public Property OfsetLogicY() As Int32
		Get
			Return m_OflogicalY
		End Get
		Set(ByVal Value As Int32)
			m_OflogicalY = Value
		End Set
	End Property

	Private Function func(ByVal i As Int32) As Single

		' A shapes value other than 0 or 3 matches no case, so 0 is returned.
		Select Case shapes
			Case 0 : func = fshapeRect(i)
			Case 3 : func = Oval(i)
		End Select

	End Function
	Private Function func1(ByVal i As Int32) As Single

		Select Case shapes
			Case 0 : func1 = f1shapeRect(i)
			Case 3 : func1 = Oval0(i)
		End Select

	End Function
	Private Function fshapeRect(ByVal i As Int32) As Single
		fshapeRect = 0
		If i >= contupd * shpparam3 / 100 Then fshapeRect = contleftd * shpparam1 / 100
	End Function
	Private Function f1shapeRect(ByVal j As Int32) As Single
		' Columns are counted from the right end, so the bottom edge's step mirrors the top's.
		f1shapeRect = 0 : Dim i As Int32 = contupd - j
		If i >= contupd * shpparam3 / 100 Then f1shapeRect = contleftd * shpparam2 / 100
	End Function
	Private Function Oval(ByVal i As Int32) As Single
		Dim bi As Double = 2 * contupd * shpparam1 / 100, side As Double = contupd + bi _
			, side2 As Double = 2 * contleftd * shpparam3 / 100

		' Below 100 percent the top edge follows an elliptic arc widened by bi and shifted by bi /
		' 2; with all percentages 0 and height 300, column 0 sits at depth 150 and the centre near
		' 0.
		If shpparam1 = 100 Then Oval = side2 _
		Else : Oval = side2 + contleftd / 2 - ellipse(side, contleftd / 2, i + bi / 2)
	End Function
	Private Function Oval0(ByVal i As Int32) As Single
		Dim bi As Double = 2 * contupd * shpparam2 / 100, side As Double = contupd + bi _
			, side2 As Double = 2 * contleftd * shpparam3 / 100

		If shpparam2 = 100 Then Oval0 = side2 _
		Else : Oval0 = side2 + contleftd / 2 - ellipse(side, contleftd / 2, i + bi / 2)
	End Function
	Private Function ellipse(ByVal diam As Single, ByVal Height As Single, ByVal i As Single, Optional ByVal krivizna As Short = 0) _
		As Single

		Dim asingl As Double, cosin As Double, sinus As Double
		' Columns past the middle are folded back, making the profile symmetric.
		If i > diam / 2 Then i = diam - i
		If diam = 0 Then diam = 1
		sinus = (diam - 2 * i) / diam : If krivizna <> 0 Then sinus = 2 * i / diam
		If sinus > 1 Then sinus = 1
		cosin = Math.Sqrt(-sinus * sinus + 1)
		' asingl is the arc cosine of sinus, so the result is Height times the square root of 1 -
		' sinus squared: with diam 100, Height 50 and i 25 that is about 43.3. At a zero cosine a
		' large tangent replaces the division.
		If cosin = 0 Then asingl = Math.Atan(100000) + 2 * Math.Atan(1) _
		Else :	asingl = Math.Atan(-sinus / cosin) + 2 * Math.Atan(1)
		If krivizna = 0 Then ellipse = Height * Math.Sin(asingl) _
		Else ellipse = Height * (1 - Math.Sin(asingl))
	End Function
	Public Sub New()
		MyBase.New()
		Call Class_Initialize_Renamed()
	End Sub
	Private Sub Class_Initialize_Renamed()
		isets.contup = 41 : isets.shapes = 3
		isets.logicalX = 400 : isets.logicalY = 300 : isets.offsetlogicalX = 0 : isets.offsetlogicalY = 0
		Call init()
	End Sub
	Private Sub init()
		' contup becomes logicalX, replacing the constructor's 41.
		contleft = isets.logicalY : contleftd = contleft : isets.contup = isets.logicalX : contup = isets.contup _
			: dcontup = 2 * contup : contupd = isets.contup - 1 : midlx = contupd / 2
		ReDim border1(4, contup), border3(4, contup) : ReDim rtn(0, 0)
	End Sub
	Private Sub borderinst()
		' The shapes 0 pass stores rectangle depths in border1; the chosen shape's depths are
		' added to them, each sum capped at contleftd.
		ReDim border1(1, contup), border3(1, contup) : shapes = 0
		Dim j As Int32
		Dim dxparam As Single
		For j = 0 To contupd
			border3(0, j) = func(j) : border3(1, j) = func1(j)
		Next j
		For j = 0 To contupd
			border1(0, j) = border3(0, j) : border1(1, j) = border3(1, j)
		Next j
		shapes = isets.shapes
		For j = 0 To contupd
			border3(0, j) = func(j) : border3(1, j) = func1(j)
		Next j
		dxparam = contleftd / 2
		For j = 0 To contupd
			border3(0, j) = border3(0, j) + border1(0, j) : If border3(0, j) > contleftd Then border3(0, j) = contleftd
			border3(0, j) = dxparam - (dxparam - border3(0, j))
			border3(1, j) = border3(1, j) + border1(1, j) : If border3(1, j) > contleftd Then border3(1, j) = contleftd
			border3(1, j) = dxparam - (dxparam - border3(1, j))
		Next j
	End Sub
	Public Sub setparameters(ByVal shapes As Int32)

		If m_logicalX < 2 Then m_logicalX = 2
		If m_logicalY < 2 Then m_logicalY = 2
		isets.contup = m_logicalX
		isets.logicalX = m_logicalX : isets.logicalY = m_logicalY
		isets.shapes = shapes

		Call init()
		Call borderinst()

	End Sub
	Public Sub ShapeOutput(ByRef handrborder() As Point)
		Dim xcor As Int32, ycor As Int32, amount As Int32, i, startpo As Int32
		Call resul(m_logicalX, m_logicalY)

		amount = UBound(rtn, 2)
		' Coordinates are rounded to whole pixels, and a point equal to the one kept before it is
		' skipped.
		ReDim handrborder(amount) : handrborder(0).X = rtn(0, 0) : handrborder(0).Y = rtn(1, 0) : startpo = 0
		For i = 1 To amount
			xcor = rtn(0, i) : ycor = rtn(1, i)
			If handrborder(startpo).X <> xcor Or handrborder(startpo).Y <> ycor Then
				startpo = startpo + 1 : handrborder(startpo).X = xcor : handrborder(startpo).Y = ycor
			End If
		Next i
		ReDim Preserve handrborder(startpo)
	End Sub

	Private Sub resul(ByVal logicalX As Int32, ByVal logicalY As Int32)

		If contleftd < 1 Then contleftd = 1
		If contupd < 1 Then contupd = 1
		Dim zpochlen, zpochlen1 As Single, dx As Double, i As Int32, kT As Double,
			zadanwidth, scaleh0, scalew0 As Single

		zadanwidth = logicalX : scaleh0 = 0 : scalew0 = 0 : ReDim rtn(3, contup * 2)
		' dx spreads columns over x = 0 to logicalX - 1 and kT scales depths to logicalY.
		dx = (zadanwidth - 1) / contupd : kT = logicalY / contleftd
		zpochlen = scalew0 : zpochlen1 = scaleh0
		For i = 0 To contupd
			' The top edge fills indexes 0 to contupd left to right and the bottom edge 2*contup -
			' 1 down to contup, so the outline is one loop closed at 2*contup.
			rtn(0, i) = zpochlen + i * dx : rtn(0, 2 * contup - 1 - i) = zpochlen1 + i * dx
		Next i
		For i = 0 To contupd
			rtn(1, i) = border3(0, i) * kT : rtn(1, 2 * contup - 1 - i) = (contleftd - border3(1, i)) * kT
		Next i
		rtn(0, 2 * contup) = rtn(0, 0) : rtn(1, 2 * contup) = rtn(1, 0)

	End Sub

    Private Structure isetings
		Dim		logicalX As Int32
		Dim		logicalY As Int32
		Dim		contup As Int32
		Dim		offsetlogicalX As Int32
		Dim		offsetlogicalY As Int32
		Dim		shapes As Int32
	End Structure
End Class
