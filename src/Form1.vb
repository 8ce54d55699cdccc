' Hosts an image editor window where the user draws a freehand, rectangle or ellipse selection on
' Pic11, can drag it, and then runs a spots, scratches or red-eye pass on bmcurrent through
' setmode and the spots object. The mouse handlers move a small state machine held in
' SettingState, storing the outline in regn. Pic11_Paint draws that outline with dashed pens
' chosen by timeronout. Loading, pasting and each finished pass push a copy of bmcurrent onto a
' fixed-size undo stack that Undo and Redo walk. File, clipboard and layout handlers keep Pic11
' the size of bmcurrent, centred in Panel1 when it fits.
Imports System.Drawing.Imaging
Public Class Form1
    ''' <summary>
    ''' flagbegin is 1 only while the constructor runs, so Form1_Resize ignores resize events raised
    ''' while the controls are still being laid out.
    ''' </summary>
    Dim flagbegin As Integer = 0 ' Form1_Load flag
    Dim modeofselection As Integer = 1    ' freehand
    ''' <summary>
    ''' timeronout picks how Pic11_Paint draws the outline: 0 draws nothing, timerselectiondragging
    ''' draws a still dashed outline, and timerselectionblinking or timerselectiongradient draw
    ''' dashes that shift on each paint.
    ''' </summary>
    Dim timeronout As Integer = 0
    Const timerselectiondragging = 1
    Const timerselectionblinking = 2
    Const timerselectiongradient = 7
    ''' <summary>
    ''' blockpos is the dash offset, advanced by 2 on every blinking paint and wrapped from above 10
    ''' back to 2, giving the cycle 4, 6, 8, 10, 2, which makes the outline appear to crawl.
    ''' </summary>
    Dim blockpos As Integer = 2
    ' Undo
    Dim undocount As Integer = -1
    Const undomaximum As Integer = 20
    ''' <summary>
    ''' VB array bounds are inclusive, so picundo has undomaximum + 1 = 21 slots, indexes 0 to 20.
    ''' </summary>
    Dim picundo(undomaximum) As Bitmap
    ''' <summary>
    ''' The newest snapshot Redo may return to; undosetting resets it to undocount, so a new edit
    ''' drops the redo history.
    ''' </summary>
    Dim undomaximumlast As Integer
    Dim colorcoeff() As Single
    Public bmcurrent As Bitmap
    Dim bmpaste As Bitmap
    ''' <summary>
    ''' begindraw starts a new outline, drawrect extends it while the button is held, dragging moves
    ''' or clears a finished outline, and gradient records a direction line for the scratches mode.
    ''' </summary>
    Dim SettingState As statesvalues = statesvalues.begindraw
    ''' <summary>
    ''' 1 between a left button down on Pic11 and its mouse up; MouseMove and MouseUp ignore
    ''' gestures that did not start with a MouseDown here.
    ''' </summary>
    Public HasCapture As Integer = 0
    ''' <summary>
    ''' The selection outline in Pic11 pixel coordinates, shared by the GDI region test, the paint
    ''' handler, outlineregion and setmode.
    ''' </summary>
    Dim regn() As Point
    Dim Startpoint As Point
    Dim Endpoint As Point
    Dim Startpointpr As Point
    Dim Endpointpr As Point
    ''' <summary>
    ''' The direction line dragged in gradient state; it is passed to spots.gradientmup and drawn by
    ''' Pic11_Paint.
    ''' </summary>
    Dim Startpointgrd As Point
    Dim Endpointgrd As Point
    Dim Xdragging As Integer
    Dim Ydragging As Integer
    Dim d1 As Integer
    Dim deltax As Integer
    Dim deltay As Integer
    Dim curmode As Integer
    ''' <summary>
    ''' wid, hed, ofwid and ofhed hold the bounding box of the last finished selection, written by
    ''' outlineregion and read by cropandcopysub.
    ''' </summary>
    Dim wid As Integer
    Dim hed As Integer
    Dim ofwid As Integer
    Dim ofhed As Integer
    ''' <summary>
    ''' lpPoint is ByRef, so passing regn(0) hands GDI the address of the contiguous Point array;
    ''' Point's two Int32 fields match the GDI POINT layout.
    ''' </summary>
    Private Declare Function CreatePolygonRgn Lib "gdi32" _
    (ByRef lpPoint As Point, ByVal nCount As Integer, ByVal nPolyFillMode As Integer) As Integer

    Private Declare Function DeleteObject Lib "gdi32" _
    (ByVal hObject As Integer) As Integer

    Private Declare Function PtInRegion Lib "gdi32" _
    (ByVal hRgn As Integer, ByVal x As Integer, ByVal y As Integer) As Integer

    ''' <summary>
    ''' Starts with a placeholder diamond outline and a blank bitmap. Pic11 gets the full client
    ''' height and 80% of the client width, and the blank bitmap becomes the first undo snapshot,
    ''' which Form1_Load later overwrites.
    ''' </summary>
    Public Sub New()
        ' Регион выбора установочный
        regn = {New Point(50, 150), New Point(150, 40), New Point(350, 150), New Point(150, 300), New Point(50, 150)}
        flagbegin = 1
        ' This call is required by the designer.
        InitializeComponent()
        Pic11.Height = Me.ClientSize.Height
        ' 0.8 times the width is a Double, converted back to Integer on assignment, e.g. a client
        ' width of 1000 gives 800.
        Pic11.Width = 0.8 * Me.ClientSize.Width
        ' Add any initialization after the InitializeComponent() call.
        bmcurrent = New Bitmap(Pic11.Width, Pic11.Height)
        Pic11.Image = bmcurrent
        Pic11.Left = 3
        Pic11.Top = 3
        undosetting()
        UndoButton.Enabled = False
        UndoButtonStrip.Enabled = False
        flagbegin = 0
    End Sub ' Form1
    ''' <summary>
    ''' Turns the raw outline into its bounding box (Startpoint to Endpoint). In rectangle (0) and
    ''' ellipse (3) modes it replaces regn with the shape ovalrect builds for that box. It stores
    ''' the box for cropping and starts the blinking display. Example: the starting diamond
    ''' (50,150), (150,40), (350,150), (150,300) gives a box from (50,40) to (350,300), so wid is
    ''' 300 and hed is 260.
    ''' </summary>
    Private Sub outlineregion()
        Dim i As Integer
        Dim j As Integer
        Dim xmax As Integer = -100000
        Dim xmin As Integer = 100000
        Dim ymax As Integer = -100000
        Dim ymin As Integer = 100000
        Dim x0 As Integer
        Dim y0 As Integer
        Dim wid As Integer
        Dim hed As Integer
        Dim curmode As Integer
        j = UBound(regn)    ' j >= 1
        ' A click with no movement leaves a single point (UBound 0), so nothing is outlined and
        ' the stored box keeps its previous values.
        If j < 1 Then Return
        ' With exactly two points, each axis takes the smaller coordinate as start and the larger
        ' as end.
        If j = 1 Then
            ' If number of points = 2
            Startpoint.X = IIf(regn(0).X <= regn(1).X, regn(0).X, regn(1).X)
            Endpoint.X = IIf(regn(0).X <= regn(1).X, regn(1).X, regn(0).X)
            Startpoint.Y = IIf(regn(0).Y <= regn(1).Y, regn(0).Y, regn(1).Y)
            Endpoint.Y = IIf(regn(0).Y <= regn(1).Y, regn(1).Y, regn(0).Y)
        Else
            ' Selected region is polygon 
            For i = 0 To j
                ' The start values of plus and minus 100000 are beaten by the first real point.
                If regn(i).X > xmax Then xmax = regn(i).X
                If regn(i).X < xmin Then xmin = regn(i).X
                If regn(i).Y > ymax Then ymax = regn(i).Y
                If regn(i).Y < ymin Then ymin = regn(i).Y
            Next
            Startpoint.X = xmin
            Endpoint.X = xmax
            Startpoint.Y = ymin
            Endpoint.Y = ymax
        End If
        wid = Endpoint.X - Startpoint.X
        hed = Endpoint.Y - Startpoint.Y
        x0 = Startpoint.X
        y0 = Startpoint.Y
        ' The locals curmode, wid and hed shadow the fields of the same names, which is why the
        ' fields are written through Me below.
        curmode = mode()
        Select Case curmode
            Case 0, 3
                ovalrect.LogicX = wid
                ovalrect.LogicY = hed
                ovalrect.OfsetLogicX = x0
                ovalrect.OfsetLogicY = y0
                ' ovalrect gets the box size and top-left offset. The loop below adds the offset
                ' read back from ovalrect to every point shapeoutput produced, moving the shape
                ' into picture coordinates.
                Call ovalrect.setparameters(curmode)
                Call ovalrect.shapeoutput(regn)
                j = UBound(regn)  ' Number of points
                x0 = ovalrect.OfsetLogicX
                y0 = ovalrect.OfsetLogicY
                j = UBound(regn)
                For i = 0 To j
                    regn(i).X = regn(i).X + x0
                    regn(i).Y = regn(i).Y + y0
                Next i
        End Select
        Me.wid = wid
        Me.hed = hed
        Me.ofwid = x0
        Me.ofhed = y0
        showblinkedselection()
    End Sub ' outlineregion
    ''' <summary>
    ''' Stopping the timer and zeroing timeronout makes the refresh repaint the picture with no
    ''' outline.
    ''' </summary>
    Public Sub HideSelection()
        Timerselection.Enabled = False
        timeronout = 0
        Pic11.Refresh()
    End Sub
    Public Sub showblinkedselection()
        ' Only a change of mode passes through HideSelection, so repeated calls while already
        ' blinking do not restart the timer.
        If timeronout <> timerselectionblinking Then
            HideSelection()
            Timerselection.Enabled = True
            timeronout = timerselectionblinking
        End If
    End Sub
    Public Sub showdragedselection()
        ' In gradient state the direction line must keep its blinking display while dragging, so
        ' the mode is left alone.
        If timeronout = timerselectiongradient Then Exit Sub
        If timeronout <> timerselectiondragging Then
            HideSelection()
            timeronout = timerselectiondragging
        End If
    End Sub
    ''' <summary>
    ''' Clears the outline display and returns the state machine to begindraw; regn itself stays
    ''' until the next mouse down replaces it.
    ''' </summary>
    Public Sub deleteframe()
        HideSelection()
        SettingState = statesvalues.begindraw
        HasCapture = 0
    End Sub
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ButStart()
    End Sub
    ''' <summary>
    ''' setmode receives the picture and outline and returning False cancels. Spots draws at once
    ''' and takes a snapshot. Scratches only switches to gradient state, so the user must drag a
    ''' direction first and the drawing runs on mouse up. Red eyes takes a snapshot with no line
    ''' drawing here.
    ''' </summary>
    Private Sub ButStart()
        Dim result As Boolean
        showblinkedselection()
        result = setmode(bmcurrent, regn)
        If result = False Then Exit Sub
        If spots.curmode = spotsmodes.spots Then
            Endrawline()
            undosetting()
        ElseIf spots.curmode = spotsmodes.scratches Then
            timeronout = timerselectiongradient
            SettingState = statesvalues.gradient
        ElseIf spots.curmode = spotsmodes.redeyes Then
            undosetting()
        End If
    End Sub
    Public Sub gradientmupdo(ByRef regn() As Point)
        Endrawline()
    End Sub
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        deleteframe()
    End Sub
    ''' <summary>
    ''' Each tick swaps the Label3/Label4 colours and repaints, and each repaint advances blockpos,
    ''' which animates the outline.
    ''' </summary>
    Private Sub Timerselection_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timerselection.Tick
        labelcolor()
        Pic11.Refresh()
    End Sub
    Private Sub labelcolor()
        Dim colorr As Color
        colorr = Label3.BackColor
        Label3.BackColor = Label4.BackColor
        Label4.BackColor = colorr
    End Sub
    ''' <summary>
    ''' Runs spots.amountoflines passes: grad fills oppnt and oppntcolor for pass i-1, and drline
    ''' draws them onto bmcurrent with width 2. Refreshing after each pass shows progress. A count
    ''' of zero or less draws nothing but still sets the state below.
    ''' </summary>
    Private Sub Endrawline()
        Dim drwidth As Integer = 2
        Dim amoffset As Integer
        Dim i As Integer
        Dim oppnt(0) As Point
        Dim oppntcolor(0) As Integer
        ' In scratches mode gradientmup is called first, with the dragged direction points.
        If spots.curmode = spotsmodes.scratches Then spots.gradientmup(bmcurrent, regn, Startpointgrd, Endpointgrd)
        amoffset = spots.amountoflines
        For i = 1 To amoffset
            Call grad(oppnt, oppntcolor, i - 1)
            Call drline(bmcurrent, oppnt, oppntcolor, i - 1, drwidth)
            Pic11.Refresh()
        Next
        ' After spots the user draws a new selection. Otherwise the form stays in gradient state,
        ' so another drag sets a new direction.
        If spots.curmode = spotsmodes.spots Then
            timeronout = timerselectionblinking
            SettingState = statesvalues.begindraw
        Else
            timeronout = timerselectiongradient
            SettingState = statesvalues.gradient
        End If
    End Sub
    Private Sub AboutToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutToolStripMenuItem.Click
        aboutform.ShowDialog(Me)
    End Sub
    Private Sub Pic11_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Pic11.MouseDown
        Dim result As Integer
        Dim hRgn As Integer
        Dim result1 As Integer
        Dim oppointcolor As Color
        Dim curmode As Integer
        ' Right button is an eyedropper: it samples bmcurrent under the pointer into
        ' spots.Eyedroppercolor and the Label7 swatch, and cancels any selection gesture.
        If e.Button = Windows.Forms.MouseButtons.Right Then
            oppointcolor = bmcurrent.GetPixel(e.X, e.Y)
            spots.Eyedroppercolor = oppointcolor
            Label7.BackColor = oppointcolor
            SettingState = statesvalues.begindraw
            HasCapture = 0
            Exit Sub
            ' Eyedroppercolor
        End If
        HasCapture = 1
        Select Case SettingState
            ' Begins a new outline at the click; freehand starts with one point that MouseMove
            ' extends.
            Case statesvalues.begindraw
                deleteframe()
                Startpoint.X = e.X
                Startpoint.Y = e.Y
                ReDim regn(0) ' point array
                regn(0).X = e.X
                regn(0).Y = e.Y
                curmode = mode()
                If curmode = 0 Or curmode = 3 Then
                    ' Rectangle and ellipse use five points, all at the click. Points 0 and 4 stay
                    ' on the anchor corner so the shape closes, while MouseMove moves the others.
                    ' Down at (10,20) then moving to (60,80) gives (10,20), (60,20), (60,80),
                    ' (10,80), (10,20).
                    ReDim regn(4)
                    regn(0).X = e.X
                    regn(0).Y = e.Y
                    regn(1).X = e.X
                    regn(1).Y = e.Y
                    regn(2).X = e.X
                    regn(2).Y = e.Y
                    regn(3).X = e.X
                    regn(3).Y = e.Y
                    regn(4).X = e.X
                    regn(4).Y = e.Y
                End If
                SettingState = statesvalues.drawrect
                HasCapture = 1
            Case statesvalues.gradient
                ' Start and end both begin at the click, so a click with no drag gives a
                ' zero-length direction.
                Startpointgrd.X = e.X
                Startpointgrd.Y = e.Y
                Endpointgrd.X = e.X
                Endpointgrd.Y = e.Y
                HasCapture = 1
            ' Covers dragging and drawrect: a click inside the outline starts a move, and a click
            ' outside clears it. A one-point outline encloses nothing, so it is cleared straight
            ' away.
            Case Else
                If UBound(regn) = 0 Then
                    deleteframe()
                    Exit Select
                End If
                ' WINDING is the GDI winding fill mode, so a freehand outline that crosses itself
                ' still counts its loops as inside. PtInRegion returns nonzero when the click lies
                ' inside the selection; the region handle is freed on every click, whatever the
                ' result.
                hRgn = CreatePolygonRgn(regn(0), UBound(regn) + 1, WINDING)
                result = PtInRegion(hRgn, e.X, e.Y)  ' = 0 Point is not in a selection
                '                                    '# 0 Point is in a selection
                result1 = DeleteObject(hRgn)
                If result <> 0 Then
                    Xdragging = e.X
                    Ydragging = e.Y
                    SettingState = statesvalues.dragging
                Else
                    deleteframe()
                End If
        End Select
    End Sub
    Private Sub Pic11_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Pic11.MouseMove
        Dim curmode As Integer
        Dim j As Integer
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Dim oppointcolor As Color
            ' The button can stay down after the pointer leaves the picture, so coordinates
            ' outside bmcurrent are skipped before GetPixel.
            If e.X < 0 Or e.Y < 0 Or e.X >= bmcurrent.Width Or e.Y >= bmcurrent.Height Then Exit Sub
            oppointcolor = bmcurrent.GetPixel(e.X, e.Y)
            spots.Eyedroppercolor = oppointcolor
            Label7.BackColor = oppointcolor
            ' Eyedroppercolor
            Exit Sub
        End If
        If HasCapture = 0 Then Exit Sub
        ' Any left-button move switches to the still outline, unless in gradient state.
        showdragedselection()
        If SettingState = statesvalues.gradient Then
            Endpointgrd.X = e.X
            Endpointgrd.Y = e.Y
            Exit Sub
        ElseIf SettingState = statesvalues.drawrect Then
            curmode = mode()
            ' Only corners 1 to 3 follow the pointer, keeping the anchor at points 0 and 4 (see
            ' MouseDown).
            If curmode = 0 Or curmode = 3 Then
                regn(1).X = e.X
                regn(2).X = e.X
                regn(2).Y = e.Y
                regn(3).Y = e.Y
            Else
                ' Freehand appends one point per mouse event, so point density follows the event
                ' rate; ReDim Preserve copies the array each time.
                ReDim Preserve regn(UBound(regn) + 1)
                regn(UBound(regn)).X = e.X
                regn(UBound(regn)).Y = e.Y

            End If
        ElseIf SettingState = statesvalues.dragging Then
            ' The delta is previous minus current, so subtracting it moves every point with the
            ' pointer. Going from (100,100) to (105,98) gives deltax -5 and deltay 2, so each
            ' point moves by +5 in X and -2 in Y.
            deltax = Xdragging - e.X
            deltay = Ydragging - e.Y
            Xdragging = e.X
            Ydragging = e.Y
            For j = 0 To UBound(regn)
                regn(j).X = regn(j).X - deltax
                regn(j).Y = regn(j).Y - deltay
            Next
        End If
        Pic11.Refresh()
    End Sub
    Private Sub Pic11_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Pic11.MouseUp
        If e.Button = Windows.Forms.MouseButtons.Right Then Exit Sub
        ' A release without a captured press hides any outline and resets to begindraw.
        If HasCapture = 0 Then
            SettingState = statesvalues.begindraw
            ' Added  2013 08 26
            HideSelection()
            Exit Sub
        End If
        ' In gradient state releasing draws the scratches pass along the dragged direction and
        ' records an undo snapshot.
        If SettingState = statesvalues.gradient Then
            gradientmupdo(regn)
            Pic11.Refresh()
            HasCapture = 0
            undosetting()
            showblinkedselection()
            ' undosetting calls deleteframe, which resets SettingState to begindraw, so gradient
            ' is restored here and the next drag adds another pass.
            SettingState = statesvalues.gradient
            Exit Sub
        End If
        Endpoint.X = e.X
        Endpoint.Y = e.Y
        ' outlineregion also runs after a drag ends, recomputing the box for cropping; in
        ' rectangle or ellipse mode it rebuilds the shape from the moved box.
        outlineregion()
        ' A finished outline waits in dragging state, so the next click either moves it or clears
        ' it.
        SettingState = statesvalues.dragging
        HasCapture = 0
        showblinkedselection()
    End Sub
    ''' <summary>
    ''' Draws a solid gray outline with white dashes on top, giving alternating white and gray
    ''' segments. An open outline (first point differs from last) uses DrawLines, and a closed one
    ''' uses DrawPolygon. Exceptions from the dashed pens are caught so painting goes on. Each paint
    ''' also swaps the Label1/Label2 colours.
    ''' </summary>
    Private Sub Pic11_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Pic11.Paint
        Dim g As Graphics
        Dim newfreeform As Pen
        Dim newfreeform1 As Pen
        Dim newfreeform0 As Pen
        ' DashPattern lengths are multiples of the pen width; with width 1 this is 5 pixels of
        ' dash and 5 of gap.
        Dim rgb() As Single = {5, 5}
        Dim colorr As Color
        newfreeform0 = New Pen(Color.White, 1)
        newfreeform = New Pen(Color.Gray, 1)
        newfreeform0.DashStyle = Drawing2D.DashStyle.Dash
        newfreeform0.DashPattern = rgb
        g = e.Graphics
        colorr = Label1.BackColor
        Label1.BackColor = Label2.BackColor
        Label2.BackColor = colorr
        ' DrawLines and DrawPolygon need at least two points, hence UBound greater than 0.
        If (timeronout = timerselectiondragging) And UBound(regn) > 0 Then
            If regn(0) <> regn(UBound(regn)) Then
                g.DrawLines(newfreeform, regn)   '#1
                Try        ' 2013 08 22
                    g.DrawLines(newfreeform0, regn)
                Catch
                End Try
            Else
                g.DrawPolygon(newfreeform, regn)
                Try
                    g.DrawPolygon(newfreeform0, regn)
                Catch
                End Try
            End If

        End If
        If ((timeronout = timerselectionblinking) Or (timeronout = timerselectiongradient)) And (UBound(regn) > 0) Then
            blockpos = blockpos + 2
            If blockpos > 10 Then blockpos = 2
            newfreeform1 = New Pen(Color.White, 1)
            newfreeform1.DashStyle = Drawing2D.DashStyle.Dash
            newfreeform1.DashPattern = rgb
            newfreeform1.DashOffset = blockpos
            If regn(0) <> regn(UBound(regn)) Then
                g.DrawLines(newfreeform, regn)
                Try
                    g.DrawLines(newfreeform1, regn)
                Catch
                End Try
            Else
                g.DrawPolygon(newfreeform, regn)
                Try
                    g.DrawPolygon(newfreeform1, regn)
                Catch
                End Try
            End If
            ' The scratches direction line is drawn with the same two pens so it blinks with the
            ' outline.
            If timeronout = timerselectiongradient Then
                g.DrawLine(newfreeform, Startpointgrd, Endpointgrd)
                Try
                    g.DrawLine(newfreeform1, Startpointgrd, Endpointgrd)
                Catch
                End Try
            End If
            rgb = Nothing
            newfreeform1.Dispose()
            newfreeform1 = Nothing
        End If
        rgb = Nothing
        newfreeform0.Dispose()
        newfreeform.Dispose()
        newfreeform0 = Nothing
    End Sub
    ''' <summary>
    ''' Clears the selection, then pushes a copy of bmcurrent. Below the limit the index just grows.
    ''' At 20 the slots 1 to 20 shift down to 0 to 19, dropping the oldest, and the new copy goes
    ''' into slot 20. Cloning stops later edits to bmcurrent from changing stored snapshots.
    ''' </summary>
    Private Sub undosetting()
        Dim i As Integer
        deleteframe()
        If undocount < undomaximum Then
            undocount += 1
        Else
            For i = 1 To undomaximum
                picundo(i - 1) = picundo(i).Clone
            Next
        End If
        picundo(undocount) = bmcurrent.Clone
        undomaximumlast = undocount
        UndoButton.Enabled = True
        UndoButtonStrip.Enabled = True
        RedoButtonStrip.Enabled = False
        RedoButton.Enabled = False
    End Sub
    Private Sub Undo()
        ' Stops at slot 0 so the first snapshot stays reachable, and disables Undo once it is
        ' reached.
        If undocount = 0 Then Exit Sub
        undocount = undocount - 1
        undoredo()
        RedoButton.Enabled = True
        RedoButtonStrip.Enabled = True
        If undocount = 0 Then
            UndoButton.Enabled = False
            UndoButtonStrip.Enabled = False
        End If
    End Sub
    Private Sub Redo()
        ' Redo may only step forward to undomaximumlast, the last snapshot written before any
        ' undo.
        If undocount >= undomaximumlast Or undocount < -1 Then Exit Sub
        undocount = undocount + 1
        undoredo()
        UndoButton.Enabled = True
        UndoButtonStrip.Enabled = True
        If undocount = undomaximumlast Then
            RedoButton.Enabled = False
            RedoButtonStrip.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Shows a copy of the current snapshot, so later edits leave the stored one intact. Pic11 is
    ''' resized because snapshots may come from images of different sizes.
    ''' </summary>
    Private Sub undoredo()
        Dim wid As Integer = picundo(undocount).Width
        Dim hed As Integer = picundo(undocount).Height
        bmcurrent = picundo(undocount).Clone
        Pic11.Width = wid
        Pic11.Height = hed
        Pic11.Image = bmcurrent
        Pic11.Refresh()
    End Sub
    Private Sub UndoButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UndoButton.Click
        Undo()
    End Sub
    Private Sub RedoButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RedoButton.Click
        Redo()
    End Sub
    Private Sub UndoButtonStrip_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UndoButtonStrip.Click
        Undo()
    End Sub
    Private Sub RedoButtonStrip_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RedoButtonStrip.Click
        Redo()
    End Sub
    Public Function mode() As Integer
        Return modeofselection
    End Function
    Private Sub ContentsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ContentsToolStripMenuItem.Click
        Try
            Help.ShowHelp(Me, "spotsscratches.chm")
        Catch
            MessageBox.Show("Help file is missing")
        End Try
    End Sub
    Private Sub OpenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenToolStripMenuItem.Click
        opensub()
    End Sub
    ''' <summary>
    ''' Draws the loaded image onto a new 32-bit ARGB bitmap of the same size, so bmcurrent has one
    ''' known pixel format whatever the file type. Image.FromFile keeps the file open until the
    ''' image is disposed, so disposing bmloaded releases the file.
    ''' </summary>
    Private Sub opensub()
        Dim bmloaded As Drawing.Image
        Dim gr As Graphics
        Dim hed As Integer
        Dim OpenFileDialog1 As New OpenFileDialog()
        OpenFileDialog1.InitialDirectory = "D:\R"
        OpenFileDialog1.CheckFileExists = True
        OpenFileDialog1.ShowReadOnly = False
        OpenFileDialog1.Filter = "Image Files|*.bmp;*.emf;*.exif;*.gif;*.jpeg;*.jpg;*.png;*.tif;*.tiff;*.wmf|All Files|*.*"
        ' FilterIndex is one-based, so 2 preselects All Files.
        OpenFileDialog1.FilterIndex = 2
        If OpenFileDialog1.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            Dim filenameopen As String
            Dim wid As Integer
            Dim destRect As Rectangle
            Dim srcRect As Rectangle
            filenameopen = OpenFileDialog1.FileName
            Try
                bmloaded = Drawing.Image.FromFile(filenameopen)
            Catch
                MsgBox("File is not an image")
                Exit Sub
            End Try
            wid = bmloaded.Width
            hed = bmloaded.Height
            Pic11.Width = wid
            Pic11.Height = hed
            If Not bmcurrent Is Nothing Then bmcurrent.Dispose()
            bmcurrent = New Bitmap(wid, hed, PixelFormat.Format32bppArgb)
            gr = Graphics.FromImage(bmcurrent)
            srcRect = New Rectangle(0, 0, wid, hed)
            destRect = New Rectangle(0, 0, wid, hed)
            ' Draw the specified section of the source bitmap to the Graphics object
            gr.DrawImage(bmloaded, destRect, srcRect, units)
            gr.Dispose()
            bmloaded.Dispose()
            Pic11.Image = bmcurrent
            Panel1.AutoScrollPosition = New System.Drawing.Point(0, 0)
            ' An image that fits Panel1 both ways is centred; a larger one is pinned at 0,0 so
            ' scrolling reaches all of it. Panel 800x600 and image 400x300 give Left 200 and Top
            ' 150.
            If wid > Panel1.Width Or hed > Panel1.Height Then
                Pic11.Left = 0
                Pic11.Top = 0
            Else
                Pic11.Left = (Panel1.Width - wid) / 2
                Pic11.Top = (Panel1.Height - hed) / 2
            End If
            ' Loading a picture becomes an undo step, so Undo can return to the picture that was
            ' open before.
            undosetting()
            Pic11.Refresh()
        End If
    End Sub
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        End
    End Sub
    Private Sub PasteToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Pastesub()
    End Sub
    ''' <summary>
    ''' Uses the clipboard bitmap itself as bmcurrent, then lays out Pic11 as opensub does and
    ''' records an undo snapshot.
    ''' </summary>
    Private Sub Pastesub()
        If My.Computer.Clipboard.ContainsImage Then
            Dim hed As Integer
            Dim wid As Integer
            Dim retrievedData As System.Windows.Forms.IDataObject

            retrievedData = System.Windows.Forms.Clipboard.GetDataObject
            bmcurrent = CType(retrievedData.GetData(GetType(System.Drawing.Bitmap)), Bitmap)
            wid = bmcurrent.Width
            hed = bmcurrent.Height
            Pic11.Width = wid
            Pic11.Height = hed
            Panel1.AutoScrollPosition = New System.Drawing.Point(0, 0)
            If wid > Panel1.Width Or hed > Panel1.Height Then
                Pic11.Left = 0
                Pic11.Top = 0
            Else
                Pic11.Left = (Panel1.Width - wid) / 2
                Pic11.Top = (Panel1.Height - hed) / 2
            End If
            Pic11.Image = bmcurrent
            Pic11.Refresh()
            undosetting()
        Else
            MsgBox("Clipboard does not contain an image")
        End If
    End Sub
    Private Sub SaveToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveToolStripMenuItem.Click
        savefilesub()
    End Sub
    Private Sub savefilesub()
        dlgSave.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments
        dlgSave.Filter = "Bitmap Image|*.bmp|Jpg Image|*.jpg|Jpeg Image|*.jpeg|Gif Image|*.gif|Png Image|*.png|Tif Image|*.tif|Tiff Image|*.tiff"
        dlgSave.Title = "Save an Image File"
        If dlgSave.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            Dim strfile As String
            strfile = dlgSave.FileName
            If strfile <> "" Then
                Dim fs As System.IO.FileStream
                fs = dlgSave.OpenFile()

                ' FilterIndex counts entries of the Filter string from 1: 1 is BMP, 2 and 3 are
                ' JPEG, 4 is GIF, 5 is PNG, 6 and 7 are TIFF.
                Select Case dlgSave.FilterIndex
                    Case 1
                        ' Pic11.Image is bmcurrent after every load, paste and undo, so the shown
                        ' picture is saved.
                        Pic11.Image.Save(fs, Imaging.ImageFormat.Bmp)
                    Case 2
                        Pic11.Image.Save(fs, Imaging.ImageFormat.Jpeg)
                    Case 3
                        Pic11.Image.Save(fs, Imaging.ImageFormat.Jpeg)
                    Case 4
                        Pic11.Image.Save(fs, Imaging.ImageFormat.Gif)
                    Case 5
                        Pic11.Image.Save(fs, Imaging.ImageFormat.Png)
                    Case 6
                        Pic11.Image.Save(fs, Imaging.ImageFormat.Tiff)
                    Case 7
                        Pic11.Image.Save(fs, Imaging.ImageFormat.Tiff)
                End Select
                fs.Close()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Fills the working area less a 5-pixel border, places Panel1 below the menu and toolbar with
    ''' Panel3 to its right, and shows the built-in resource image as the starting picture.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim distancefrombottom As Integer = 15
        Dim rect As Rectangle
        rect = Screen.PrimaryScreen.WorkingArea
        Me.Size = New Size(rect.Width - 10, rect.Height - 10)
        Me.Location = New Point(5, 5)
        Panel1.Left = 5
        Panel1.Top = MenuStrip1.Height + ToolStrip1.Height + 5
        Panel1.Height = Me.ClientSize.Height - Panel1.Top - 5
        Panel1.Width = Me.ClientSize.Width - Panel3.Width - 15
        Panel3.Top = Panel1.Top
        Panel3.Left = Me.ClientSize.Width - Panel3.Width - 5
        Panel3.Height = Panel1.Height
        Me.bmcurrent = My.Resources._1g14
        Pic11.Width = bmcurrent.Width
        Pic11.Height = bmcurrent.Height
        Panel1.AutoScrollPosition = New System.Drawing.Point(0, 0)
        If bmcurrent.Width > Panel1.Width Or bmcurrent.Height > Panel1.Height Then
            Pic11.Left = 0
            Pic11.Top = 0
        Else
            Pic11.Left = (Panel1.Width - bmcurrent.Width) / 2
            Pic11.Top = (Panel1.Height - bmcurrent.Height) / 2
        End If
        Pic11.Image = bmcurrent
        Pic11.Refresh()
        ' The count is reset so this first snapshot replaces the constructor's blank one in slot 0,
        ' and undo never goes back beyond the starting picture.
        undocount = -1
        undosetting()
    End Sub
    ''' <summary>
    ''' Re-applies the centre-or-pin rule from opensub after Panel1 changes size.
    ''' </summary>
    Private Sub panelhide()
        Panel1.AutoScrollPosition = New System.Drawing.Point(0, 0)
        If bmcurrent.Width > Panel1.Width Or bmcurrent.Height > Panel1.Height Then
            Pic11.Left = 0
            Pic11.Top = 0
        Else
            Pic11.Left = (Panel1.Width - bmcurrent.Width) / 2
            Pic11.Top = (Panel1.Height - bmcurrent.Height) / 2
        End If
    End Sub
    Private Sub Form1_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        If flagbegin = 1 Then Exit Sub
        Panel1.Left = 5
        Panel1.Top = MenuStrip1.Height + ToolStrip1.Height + 5
        Panel1.Height = Me.ClientSize.Height - Panel1.Top - 5
        ' When Panel3 is hidden, Panel1 takes the whole client width.
        If Panel3.Visible = True Then
            Panel1.Width = Me.ClientSize.Width - Panel3.Width - 15
            Panel3.Left = Me.ClientSize.Width - Panel3.Width - 5
        Else
            Panel1.Width = Me.ClientSize.Width - 15
        End If
        panelhide()
    End Sub

    Private Sub OpenToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        opensub()
    End Sub
    Private Sub SaveToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        savefilesub()
    End Sub
    Private Sub PasteToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PasteToolStripMenuItem1.Click
        Pastesub()
    End Sub
    Private Sub CropToSelectionAndCopyToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CropToSelectionAndCopyToolStripMenuItem.Click
        Call cropandcopysub()
    End Sub

    Private Sub OpenButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenButton.Click
        opensub()
    End Sub
    Private Sub SaveButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveButton.Click
        savefilesub()
    End Sub
    Private Sub StartButton_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StartButton.Click
        ButStart()
    End Sub

    ''' <summary>
    ''' modeofselection is 1 for freehand, 3 for ellipse and 0 for rectangle; only 0 and 3 get a
    ''' generated shape in outlineregion and a five-point start in MouseDown.
    ''' </summary>
    Private Sub FreeHandToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FreeHandToolStripMenuItem1.Click
        modeofselection = 1     ' free hand
        DropDownButton.Text = "Free hand"
    End Sub

    Private Sub EllipseToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EllipseToolStripMenuItem1.Click
        modeofselection = 3    ' ellipse
        DropDownButton.Text = "Ellipse"
    End Sub

    Private Sub RectangleToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RectangleToolStripMenuItem1.Click
        modeofselection = 0    ' rectangle
        DropDownButton.Text = "Rectangle"
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Panel3.Hide()
        ' Panel1 takes the width freed by hiding Panel3, then Pic11 is re-centred.
        Panel1.Width = Me.ClientSize.Width - 15
        panelhide()
    End Sub

    Private Sub ToolStripButton4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton4.Click
        deleteframe()
    End Sub

    Private Sub CopyToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CopyToolStripMenuItem1.Click
        ' Copies the whole picture, not the selection.
        My.Computer.Clipboard.SetImage(bmcurrent)
    End Sub

    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        My.Computer.Clipboard.SetImage(bmcurrent)
    End Sub

    Private Sub ToolStripButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton3.Click
        cropandcopysub()
    End Sub
    ''' <summary>
    ''' Copies the bounding box of the last finished selection, not its polygon shape, to the
    ''' clipboard. Boxes under 2 pixels wide or high are ignored. The bitmap is cleared to fully
    ''' transparent first, so any part of the box outside the picture stays transparent.
    ''' </summary>
    Private Sub cropandcopysub()
        Dim croprect As Rectangle
        Dim croprectdest As Rectangle
        Dim bm As Bitmap
        Dim g As Graphics
        If wid < 2 Or hed < 2 Then Exit Sub
        croprect = New Rectangle(ofwid, ofhed, wid, hed)
        croprectdest = New Rectangle(0, 0, wid, hed)
        bm = New Bitmap(croprect.Width, croprect.Height)
        g = Graphics.FromImage(bm)
        g.Clear(Color.FromArgb(0, 0, 0, 0))   ' Alpha = 0 to handle transparency
        g.DrawImage(bmcurrent, croprectdest, croprect, GraphicsUnit.Pixel)
        g.Dispose()
        ' The second argument True keeps the data on the clipboard after the application exits.
        Clipboard.SetDataObject(bm.Clone, True)
        bm.Dispose()
    End Sub
    Private Sub ToolStripButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton2.Click
        pastesub()
    End Sub

    Private Sub EndToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EndToolStripMenuItem.Click
        End
    End Sub

    Private Sub HelpButtonmy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HelpButtonmy.Click
        Try
            Help.ShowHelp(Me, "spotsscratches.chm")
        Catch
            MessageBox.Show("Help file is missing")
        End Try
    End Sub

    Private Sub DropDownButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DropDownButton.Click
    End Sub
End Class
