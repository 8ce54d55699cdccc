' Reduces strong red in the pixels of a bitmap that lie inside a polygon. The polygon becomes a
' GDI region handle through a GraphicsPath, and its bounding box is scanned with PtInRegion
' testing each pixel. The handle, region, path and Graphics are released after the scan.
Option Explicit On
Imports System.Math

Module redeys
	Private ptrRegion As IntPtr
	Private Declare Function DeleteObject Lib "gdi32" (ByVal hObject As Int32) As Int32
	Private Declare Function CreatePolygonRgn Lib "gdi32" (ByRef lpPoint As Point, ByVal nCount As Int32, ByVal nPolyFillMode As Int32) As Int32
	Private Declare Function PtInRegion Lib "gdi32" (ByVal hRgn As IntPtr, ByVal X As Int32, ByVal Y As Int32) As Int32

	Public Sub reds(ByRef bmcurrent As Bitmap, ByRef regn() As Point)

		Dim polyregion, blue, green As Int32, pointcolo As Color, width1, height1 As Int32,
		 g As Graphics, gbmean As Double, i, j, j0 As Int32, red As Double, val1 As Int32

		Dim grpath As New Drawing2D.GraphicsPath,
		sred As Double, reg As Region, i9, xmax, ymax, xmin, ymin As Int32

		xmax = -100000 : ymax = -100000 : xmin = 100000 : ymin = 100000
		g = Graphics.FromImage(bmcurrent) : grpath.AddPolygon(regn)
		reg = New Region(grpath) : ptrRegion = reg.GetHrgn(g)
		For i = 0 To UBound(regn, 1)
			If regn(i).X > xmax Then xmax = regn(i).X
			If regn(i).Y > ymax Then ymax = regn(i).Y
			If regn(i).X < xmin Then xmin = regn(i).X
			If regn(i).Y < ymin Then ymin = regn(i).Y
		Next i

		' Scans the vertices' bounding box with both ends included. j returns to ymin for each
		' column.
		width1 = xmax - xmin : height1 = ymax - ymin : i9 = xmin : j = ymin

		For i = 0 To width1
			For j0 = 0 To height1
				polyregion = PtInRegion(ptrRegion, i9, j)
				' Only pixels inside both the region and the bitmap are touched.
				If polyregion <> 0 And i9 >= 0 And i9 <= bmcurrent.Width - 1 And j >= 0 And j <= bmcurrent.Height - 1 Then
					pointcolo = bmcurrent.GetPixel(i9, j)
					green = pointcolo.G : blue = pointcolo.B : gbmean = (green + blue) / 2 : red = pointcolo.R

					' Red above 1.5 times the green-blue mean is lowered to that mean: (200, 60,
					' 80) has mean 70 and becomes (70, 60, 80). Pixels with green and blue both 0
					' turn mid grey.
					If gbmean > 0 Then
						sred = red / gbmean
						If sred > 1.5 Then
							val1 = gbmean : pointcolo = Color.FromArgb(val1, green, blue) : bmcurrent.SetPixel(i9, j, pointcolo)
						End If
					Else : pointcolo = Color.FromArgb(128, 128, 128) : bmcurrent.SetPixel(i9, j, pointcolo)
					End If
				End If
				j = j + 1
			Next j0
			j = ymin : i9 = i9 + 1
		Next i
		reg.ReleaseHrgn(ptrRegion) : reg.Dispose() : grpath.Dispose() : g.Dispose()

	End Sub
End Module
