Module tdeclare
    Public inpcolors As Integer() = {vbRed, vbBlue, vbGreen, vbYellow, vbBlack, 0, 0, 0, &H80FF, vbMagenta, vbCyan, &HC08080}
    ''' <summary>
    ''' The first and last points match, so the default outline is already closed.
    ''' </summary>
    Public inpcoordinates As Point() = {New Point(100, 300), New Point(300, 80), New Point(700, 300), New Point(300, 600), New Point(100, 300) _
                }
    Public aboutform As New AboutBox1, ovalrect As New ovalrectangle

End Module
