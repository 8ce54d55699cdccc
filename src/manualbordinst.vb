' Turns a hand-drawn outline into per-column top and bottom bounds written to decl.Border.
' manualinst must run first. It copies the outline into bor, shifts it so its smallest x and y are
' 0, and records the extents. It then resizes isets' logical box to those extents while keeping
' the box's centre. manualautomatic closes the outline, scales it to the requested size and fills
' every x gap with interpolated points. It keeps the lowest and highest y per x column, then
' samples isets.contup + 1 columns into decl.Border.
Option Explicit On

Module manualbordinst
    Public bor(,) As Int32
    Private bord(,) As Int32
    Public bor1(,) As Int32 'boundaries with no "default directions"
    Private bor2(,) As Int32 'boundaries with "default direction up"
    Private wi0 As Int32
    Private wi As Int32
    Private he As Int32
	Private he0 As Int32

	Public Sub manualinst(ByRef handdrborder(,) As Int32)

		Dim i As Int32, amount As Int32, xtransl As Int32, ytransl As Int32
		amount = UBound(handdrborder, 2) : xtransl = isets.offsetlogicalX + isets.logicalX / 2 : ytransl = isets.offsetlogicalY + isets.logicalY / 2
		wi = -100000 : he = -100000 : wi0 = 100000 : he0 = 100000 : ReDim bor(1, amount)

		For i = 0 To amount
			bor(0, i) = handdrborder(0, i) : If wi0 > bor(0, i) Then wi0 = bor(0, i)
			If wi < bor(0, i) Then wi = bor(0, i)
			bor(1, i) = handdrborder(1, i) : If he0 > bor(1, i) Then he0 = bor(1, i)
			If he < bor(1, i) Then he = bor(1, i)
		Next i
		' Shifting by the minimums puts the smallest x and y at 0; wi and he keep their unshifted
		' maximums, so wi - wi0 and he - he0 are the extents.
		If wi0 <> 0 Or he0 <> 0 Then
			For i = 0 To amount
				bor(0, i) = bor(0, i) - wi0 : bor(1, i) = bor(1, i) - he0
			Next i
		End If
		isets.logicalX = wi - wi0 : isets.logicalY = he - he0
		isets.offsetlogicalX = xtransl - isets.logicalX / 2 : isets.offsetlogicalY = ytransl - isets.logicalY / 2

	End Sub

	Public Sub manualautomatic(ByVal logicalX As Int32, ByVal logicalY As Int32, _
		ByVal offsetlogicalX As Int32, ByVal offsetlogicalY As Int32, Optional ByRef _
		orientxy As Object = 1)

		Dim i As Int32, newmessline As Int32, jj As Int32, _
			x As Int32, y As Int32, xt As Int32
		Dim wkoef As Double, hkoef As Double, aaccurcy As Double
		If wi = 0 Or he = 0 Then
			wkoef = 1 : hkoef = 1
		Else : wkoef = logicalX / wi : hkoef = logicalY / he
		End If
		' An open outline is closed by repeating its first point at the end.
		If bor(0, 0) <> bor(0, UBound(bor, 2)) Or bor(1, 0) <> bor(1, UBound(bor, 2)) Then
			ReDim Preserve bor(1, UBound(bor, 2) + 1)
			bor(0, UBound(bor, 2)) = bor(0, 0) : bor(1, UBound(bor, 2)) = bor(1, 0)
		End If

		Call scalebord(logicalX, logicalY)
		If orientxy = 1 Then
			ReDim bor1(1, 0) : bor1(0, 0) = bord(0, 0) : bor1(1, 0) = bord(1, 0)
			' Points less than 2 apart in x are appended as they are; wider gaps get one
			' interpolated point per x step, e.g. (3,10) to (6,16) adds (4,12) and (5,14) before
			' (6,16).
			For x = 0 To UBound(bord, 2) - 1
				If Math.Abs(bord(0, x) - bord(0, x + 1)) < 2 Then
					newmessline = UBound(bor1, 2) + 1 : ReDim Preserve bor1(1, newmessline)
				Else
					Call linebo(bor1, bord(0, x), bord(0, x + 1), bord(1, x), bord(1, x + 1))
					newmessline = UBound(bor1, 2)
				End If
				bor1(0, newmessline) = bord(0, x + 1) : bor1(1, newmessline) = bord(1, x + 1)
			Next x

			' Row 0 keeps the smallest y and row 1 the largest for each x from 0 to logicalX, with
			' -100000 marking a column no point reached.
			ReDim bor2(1, logicalX)
			For i = 0 To logicalX : bor2(0, i) = -100000 : bor2(1, i) = -100000 : Next i
			For i = 0 To UBound(bor1, 2)
				x = bor1(0, i) : y = bor1(1, i)
				If bor2(0, x) = -100000 Then bor2(0, x) = y _
				Else : If bor2(0, x) > y Then bor2(0, x) = y
				If bor2(1, x) = -100000 Then bor2(1, x) = y _
				Else : If bor2(1, x) < y Then bor2(1, x) = y
			Next i
			ReDim decl.Border(5, isets.contup)
			' Columns 1 to isets.contup sample bor2 evenly from x = 0 to logicalX - 1: with
			' logicalX 400 and contup 41 the step is 9.975 and column 41 reads x = 399. Column 0
			' repeats column 1 one pixel to the left.
			aaccurcy = (logicalX - 1) / (isets.contup - 1)
			xt = offsetlogicalX + 1
			decl.Border(0, 1) = xt : decl.Border(2, 1) = xt : decl.Border(1, 1) = bor2(0, 0) + offsetlogicalY : decl.Border(3, 1) = _
				bor2(1, 0) + offsetlogicalY : decl.Border(0, 0) = decl.Border(0, 1) - 1 : decl.Border(1, 0) = _
				decl.Border(1, 1) : decl.Border(2, 0) = decl.Border(2, 1) - 1 : decl.Border(3, 0) = decl.Border(3, 1)
			For jj = 2 To isets.contup
				x = (jj - 1) * aaccurcy
				decl.Border(0, jj) = x + xt : decl.Border(2, jj) = x + xt : decl.Border(1, jj) = bor2(0, x) + offsetlogicalY : decl.Border(3, jj) = _
					bor2(1, x) + offsetlogicalY
			Next jj

		End If
		' Runs even when orientxy is not 1, then only updating rows 4 and 5 of whatever
		' decl.Border holds: width from rows 0 and 2, height from rows 3 and 1.
		For jj = 0 To isets.contup
			decl.Border(4, jj) = decl.Border(0, jj) - decl.Border(2, jj) : decl.Border(5, jj) = decl.Border(3, jj) - _
				decl.Border(1, jj)
		Next jj

	End Sub

	Private Sub scalebord(ByVal logicalX As Int32, ByVal logicalY As Int32)

		Dim wkoef As Double, hkoef As Double, i As Int32
		' Maps the shifted outline's extents onto logicalX by logicalY; an extent of 200 with
		' logicalX 400 doubles each x. A zero extent keeps factor 1.
		If wi = wi0 Then wkoef = 1 Else wkoef = logicalX / (wi - wi0)
		If he = he0 Then hkoef = 1 Else hkoef = logicalY / (he - he0)
		ReDim bord(1, UBound(bor, 2))
		For i = 0 To UBound(bor, 2)
			bord(0, i) = wkoef * bor(0, i) : bord(1, i) = hkoef * bor(1, i)
		Next i

	End Sub

	Private Sub linebo(ByRef bo(,) As Int32, ByVal i1 As Int32, ByVal i2 As Int32, ByVal val1 As Int32, ByVal val2 As Int32)

		Dim koordlen As Int32, multikoord As Int32, somkoord As Single, o1 As Int32 _
			, vertex2 As Int32, i6 As Int32
		'o1=1 - along X.

		o1 = IIf(i2 >= i1, 1, -1) : vertex2 = UBound(bo, 2) : ReDim Preserve bo(1, vertex2 + Math.Abs(i1 - i2))
		' Inserted points step one unit from i1 toward i2 while the other coordinate moves by
		' (val2 - val1) / |i2 - i1|; the array grows by |i2 - i1|, leaving the last slot for the
		' caller's endpoint, so i1 and i2 must differ.
		somkoord = (val2 - val1) / Math.Abs(i1 - i2)
		koordlen = i1 : multikoord = Math.Abs(i1 - i2) - 1

		For i6 = 1 To multikoord
			koordlen = koordlen + o1
			bo(0, vertex2 + i6) = koordlen : bo(1, vertex2 + i6) = val1 + somkoord * i6
		Next i6
	End Sub

	Private Sub linebo1(ByRef bo(,) As Int32, ByVal i1 As Int32, ByVal i2 As Int32, ByVal val1 As Int32, ByVal val2 As Int32)

		Dim koordlen As Int32, multikoord As Int32, somkoord As Single, o1 As Int32 _
			, vertex2 As Int32, i6 As Int32
		'o1=1 - along X.
		o1 = IIf(i2 >= i1, 1, -1) : vertex2 = UBound(bo, 2) : ReDim Preserve bo(1, vertex2 + Math.Abs(i1 - i2))
		somkoord = (val2 - val1) / Math.Abs(i1 - i2)
		koordlen = i1 : multikoord = Math.Abs(i1 - i2) - 1
		For i6 = 1 To multikoord
			koordlen = koordlen + o1 : bo(1, vertex2 + i6) = koordlen : bo(0, vertex2 + i6) = val1 + somkoord * i6
		Next i6

	End Sub

End Module
