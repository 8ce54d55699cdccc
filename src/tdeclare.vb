Module tdeclare
    ''' <summary>
    ''' Module fields are shared program-wide, so every reference to these names reaches the same
    ''' single instance of each.
    ''' </summary>
    Public aboutform As New AboutBox1, ovalrect As New ovalrectangle

End Module
