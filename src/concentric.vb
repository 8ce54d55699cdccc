' Shrinks the selection border step by step toward its center to build a concentric gradient.
' gradientmupconc must run first. From xbord, ybord and the colorsbord arrays it sets the center,
' the offsets from it, the ring count in m_amountoflinesconc and a per-point color step toward
' modedialog.centrcolor. gradientmupafterconc then turns ring i into points and packed colors.
' DrMultiLineconcentr draws those points as a polyline through GDI.
Option Strict Off
Option Explicit On

Imports System.Drawing.Drawing2D
Module concentric

    Private m_amoflines As Integer
    Private colorcentrr, colorcentrg, colorcentrb As Single
    Private xcentr, ycentr As Integer
    Private xcentrdelta, ycentrdelta As Integer
    Private Declare Function DeleteObject Lib "gdi32" (ByVal hObject As Integer) As Integer


    Public Sub gradientmupconc()

        Dim colorcentr As Color
        Dim radius As Single
        Dim numberofcurves As Integer

        Dim ubd, intj As Integer
        Dim lrmax, lrmin, udmax, udmin As Integer
        ubd = UBound(xbord)
        colorcentr = modedialog.centrcolor

        colorcentrr = colorcentr.R
        colorcentrg = colorcentr.G
        colorcentrb = colorcentr.B

        ' Opposite sentinels let the first point set every bound, so coordinates must lie within
        ' plus or minus 100000.
        lrmax = -100000
        lrmin = 100000
        udmax = -100000
        udmin = 100000
        For intj = 0 To ubd
            If xbord(intj) > lrmax Then lrmax = xbord(intj)
            If ybord(intj) > udmax Then udmax = ybord(intj)
            If xbord(intj) < lrmin Then lrmin = xbord(intj)
            If ybord(intj) < udmin Then udmin = ybord(intj)
        Next

        xcentr = CInt(lrmin + (lrmax - lrmin) / 2)
        ycentr = CInt(udmin + (udmax - udmin) / 2)

        For intj = 0 To ubd
            ' xdelta and ydelta are written without ReDim, so they must already hold at least as
            ' many elements as xbord.
            xdelta(intj) = xbord(intj) - xcentr   ' центр это станет начало координат
            ydelta(intj) = ybord(intj) - ycentr
        Next


        ' This is half the bounding-box diagonal. For bounds 100..700 by 80..600 the center is
        ' (400, 340) and the radius is about 397, so CInt gives 198 curves and there are 199
        ' rings.
        radius = CSng(Math.Sqrt((lrmax - lrmin) * (lrmax - lrmin) / 4 + (udmax - udmin) * (udmax - udmin) / 4))

        numberofcurves = CInt(radius / 2)


        m_amountoflinesconc = numberofcurves + 1

        For intj = 0 To ubd

            ' The Single steps keep their fractions, so ring 0 gets the border color and ring
            ' m_amountoflinesconc gets the center color.
            colordeltar(intj) = (colorcentrr - colorsbordr(intj)) / m_amountoflinesconc
            colordeltag(intj) = (colorcentrg - colorsbordg(intj)) / m_amountoflinesconc
            colordeltab(intj) = (colorcentrb - colorsbordb(intj)) / m_amountoflinesconc
        Next

    End Sub

    Public Sub gradientmupafterconc(ByRef pathcoord() As Point, ByRef colorsofline() As Integer, ByVal i As Integer)

        Dim ubd, intj As Integer
        Dim rcolor, gcolor, bcolor As Integer
        Dim kscale As Single
        Dim i1 As Integer

        ' i1 counts the rings left to the center. i = 0 gives scale 1 and the original border, and
        ' i = m_amountoflinesconc collapses every point onto (xcentr, ycentr). With 199 rings, i =
        ' 99 scales the offsets by 100/199.
        i1 = m_amountoflinesconc - i
        kscale = CSng(i1 / m_amountoflinesconc)

        ubd = UBound(xbord)

        ReDim pathcoord(ubd)
        ReDim colorsofline(ubd)

        For intj = 0 To ubd


            pathcoord(intj).X = CInt(xcentr + xdelta(intj) * (kscale))
            pathcoord(intj).Y = CInt(ycentr + ydelta(intj) * (kscale))

            rcolor = CInt(colorcentrr - colordeltar(intj) * (i1))
            gcolor = CInt(colorcentrg - colordeltag(intj) * (i1))
            bcolor = CInt(colorcentrb - colordeltab(intj) * (i1))

            colorsofline(intj) = RGB(rcolor, gcolor, bcolor)
        Next

    End Sub
    Public Sub DrMultiLineconcentr(ByRef bmcurrent As Bitmap, ByRef pointscoord() As Point, _
                                 ByRef colorsofline() As Integer, ByVal drwidth As Integer)

        Dim colortopen As Integer
        Dim drawstyle As Integer = 0
        Dim myg As Graphics
        Dim myhdc As IntPtr
        Dim result As Integer
        Dim myPen As Integer
        Dim ubd, intj As Integer

        ubd = UBound(pointscoord)
        myg = Graphics.FromImage(bmcurrent)
        myhdc = myg.GetHdc
        ' Each LineTo draws from the current position and then moves it on, so the segments chain
        ' from this first point.
        result = CInt(MoveToEx(CInt(myhdc), pointscoord(0).X, pointscoord(0).Y, CInt(IntPtr.Zero)))

        For intj = 0 To ubd - 1


            ' Each segment is drawn in the color of its starting point.
            colortopen = colorsofline(intj)


            Dim objectHandle As Integer
            myPen = CreatePen(drawstyle, drwidth, colortopen)

            objectHandle = SelectObject(CInt(myhdc), myPen)
            result = LineTo(CInt(myhdc), pointscoord(intj + 1).X, pointscoord(intj + 1).Y)


            ' Selecting the previous object back returns the temporary pen, which is deleted only
            ' after it is deselected. One pen is created and freed per segment.
            myPen = SelectObject(CInt(myhdc), objectHandle)
            result = DeleteObject(myPen)

        Next

        myg.ReleaseHdc(myhdc)
        myg.Dispose()
    End Sub


End Module
