Imports System.Reflection

''' <summary>
''' Each job as a user runs it: a selection drawn on the picture with the mouse, Start, a mode
''' chosen in the dialog and OK.
''' </summary>
<TestFixture>
Public Class RetouchTests
    Private form As Form1
    ''' <summary>
    ''' Untouched pixels read green 180 in Darkest, between the 150 and 50 thresholds the tests use
    ''' to tell a filled area from one still dark.
    ''' </summary>
    Private ReadOnly background As Color = Color.FromArgb(200, 180, 160)

    <SetUp>
    Public Sub ShowForm()
        ' The shared mode dialog is replaced before Form1 is built, so radio choices from an
        ' earlier test do not carry over.
        modedialog = New Form2
        form = New Form1
        form.Show()
        ' The whole current bitmap becomes background, so only what a test draws is dark or
        ' coloured.
        Using g = Graphics.FromImage(form.bmcurrent)
            g.Clear(background)
        End Using
    End Sub

    <TearDown>
    Public Sub CloseForm()
        form.Dispose()
    End Sub

    Private Sub Mouse(name As String, p As Point, Optional button As MouseButtons = MouseButtons.Left)
        ' Calls the protected OnMouseDown, OnMouseMove or OnMouseUp of the picture box through
        ' reflection, so the form's handlers run as for real input, with one click and no wheel
        ' delta.
        GetType(Control).GetMethod("OnMouse" & name, BindingFlags.Instance Or BindingFlags.NonPublic).
            Invoke(form.Pic11, {New MouseEventArgs(button, 1, p.X, p.Y, 0)})
    End Sub

    Private Sub Drag(ParamArray points As Point())
        Mouse("Down", points(0))
        ' The first point gets a Move as well as the Down, and the Up lands on the last point.
        For Each p In points
            Mouse("Move", p)
        Next
        Mouse("Up", points(points.Length - 1))
    End Sub

    ''' <summary>A free-hand loop around centre, of the given radius.</summary>
    Private Sub Encircle(centre As Point, radius As Integer)
        Dim loopPoints(24) As Point
        For i = 0 To 24
            ' Steps of 15 degrees from 0 to 360, so point 24 equals point 0 and the loop closes;
            ' for centre (100,100) and radius 22, point 0 is (122,100) and point 6 is (100,122).
            loopPoints(i) = New Point(centre.X + CInt(radius * Math.Cos(i * Math.PI / 12)), centre.Y + CInt(radius * Math.Sin(i * Math.PI / 12)))
        Next
        Drag(loopPoints)
    End Sub

    ''' <summary>Presses Start and answers the mode dialog with the given mode's button and OK, or Cancel.</summary>
    Private Sub Start(mode As RadioButton, Optional cancel As Boolean = False)
        Dim answer As EventHandler = Sub(s, e)
                                         ' VisibleChanged also fires when the dialog hides, hence
                                         ' the Visible test; BeginInvoke posts the choice so it
                                         ' runs from the message queue once the dialog is up.
                                         If modedialog.Visible Then modedialog.BeginInvoke(Sub()
                                                                                                mode.Checked = True
                                                                                                If cancel Then modedialog.Button2.PerformClick() Else modedialog.Button3.PerformClick()
                                                                                            End Sub)
                                     End Sub
        AddHandler modedialog.VisibleChanged, answer
        form.Button1.PerformClick()
        ' Removed once PerformClick returns, so only the dialog opened by this press is answered.
        RemoveHandler modedialog.VisibleChanged, answer
    End Sub

    ''' <summary>Hands the next form of Mono's type typeName that opens to answer.</summary>
    Private Sub WhenShown(typeName As String, answer As Action(Of Form))
        ' A Windows Forms timer ticks from the UI thread's message loop, so it can reach a dialog
        ' that opens while a click is still running.
        Dim poll As New Timer With {.Interval = 100}
        AddHandler poll.Tick, Sub()
                                  ' Forms are matched by type name only, and the first open one
                                  ' wins.
                                  Dim shown = Application.OpenForms.OfType(Of Form).FirstOrDefault(Function(f) f.GetType().Name = typeName)
                                  If shown Is Nothing Then Exit Sub
                                  ' Disposing stops the timer before answering, so each call
                                  ' answers at most one form.
                                  poll.Dispose()
                                  answer(shown)
                              End Sub
        poll.Start()
    End Sub

    ''' <summary>Types path into the next file dialog and accepts it.</summary>
    Private Sub AnswerFileDialog(path As String)
        WhenShown("DialogForm", Sub(dialog)
                                    ' The editable combo box takes the file name; the button is
                                    ' found by its Open or Save caption.
                                    dialog.Controls.OfType(Of ComboBox).First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = path
                                    dialog.Controls.OfType(Of Button).First(Function(c) c.Text = "Open" OrElse c.Text = "Save").PerformClick()
                                End Sub)
    End Sub

    ''' <summary>Answers the message box that show opens with OK and gives back its text.</summary>
    Private Function AnswerMessageBox(show As Action) As String
        Dim text As String = Nothing
        WhenShown("MessageBoxForm", Sub(box)
                                        text = box.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(box)
                                        box.Controls.OfType(Of Button).First().PerformClick()
                                    End Sub)
        ' text is assigned in the tick, so it holds the message only if show keeps running until
        ' the box has been answered; otherwise Nothing comes back.
        show()
        Return text
    End Function

    ''' <summary>Opens through File > Open a picture in the background colour, painted by paint.</summary>
    Private Sub OpenPicture(paint As Action(Of Graphics))
        Dim picture = IO.Path.Combine(TestContext.CurrentContext.TestDirectory, "picture.png")
        Using opened As New Bitmap(500, 400)
            Using g = Graphics.FromImage(opened)
                g.Clear(background)
                paint(g)
            End Using
            opened.Save(picture, Imaging.ImageFormat.Png)
        End Using
        ' Armed before the click, because the file dialog opens during it.
        AnswerFileDialog(picture)
        form.OpenToolStripMenuItem.PerformClick()
    End Sub

    Private Sub Disc(brush As Brush, centre As Point, radius As Integer)
        Using g = Graphics.FromImage(form.bmcurrent)
            ' The bounding box starts at centre minus radius, so a radius 8 disc at (100,100)
            ' covers 92 to 108.
            g.FillEllipse(brush, centre.X - radius, centre.Y - radius, 2 * radius, 2 * radius)
        End Using
    End Sub

    ''' <summary>
    ''' Smallest green value in area, right and bottom edges excluded, or 255 for an empty area;
    ''' black reads 0, the background 180.
    ''' </summary>
    Private Function Darkest(area As Rectangle) As Integer
        Darkest = 255
        For x = area.Left To area.Right - 1
            For y = area.Top To area.Bottom - 1
                Darkest = Math.Min(Darkest, CInt(form.bmcurrent.GetPixel(x, y).G))
            Next
        Next
    End Function

    <Test>
    Public Sub OpenShowsAPictureAndSaveWritesIt()
        Dim saved = IO.Path.Combine(TestContext.CurrentContext.TestDirectory, "saved.png")
        ' File.Delete does nothing for a missing file, so a saved.png from an earlier run cannot
        ' satisfy the later read.
        IO.File.Delete(saved)
        OpenPicture(Sub(g) g.FillRectangle(Brushes.Blue, 50, 50, 20, 20))
        Assert.That(form.Pic11.Image, [Is].SameAs(form.bmcurrent))
        ' The blue square spans 50 to 69, so (60,60) lies inside it.
        Assert.That(form.bmcurrent.GetPixel(60, 60), [Is].EqualTo(Color.FromArgb(0, 0, 255)))
        AnswerFileDialog(saved)
        form.SaveToolStripMenuItem.PerformClick()
        Using back As New Bitmap(saved)
            Assert.That(back.GetPixel(60, 60), [Is].EqualTo(Color.FromArgb(0, 0, 255)))
        End Using
        Dim before = form.bmcurrent
        ' Open now gets a file that exists but is not an image.
        IO.File.WriteAllText(saved, "not a picture")
        AnswerFileDialog(saved)
        Assert.That(AnswerMessageBox(Sub() form.OpenToolStripMenuItem.PerformClick()), [Is].EqualTo("File is not an image"))
        Assert.That(form.bmcurrent, [Is].SameAs(before))
    End Sub

    <Test>
    Public Sub SpotsFillsADarkSpotThatUndoBringsBackAndRedoFillsAgain()
        OpenPicture(Sub(g) g.FillEllipse(Brushes.Black, 92, 92, 16, 16))
        Encircle(New Point(100, 100), 22)
        Start(modedialog.RadioButton2)
        ' The 16-pixel black disc lies inside this 20-pixel square, so green above 150 means the
        ' dark pixels were filled.
        Assert.That(Darkest(New Rectangle(90, 90, 20, 20)), [Is].GreaterThan(150))
        form.UndoButton.PerformClick()
        Assert.That(Darkest(New Rectangle(90, 90, 20, 20)), [Is].LessThan(50))
        form.RedoButton.PerformClick()
        Assert.That(Darkest(New Rectangle(90, 90, 20, 20)), [Is].GreaterThan(150))
        ' Past the opened picture, undo stops at the start picture and the picture box takes its size.
        For i = 1 To 3
            form.UndoButton.PerformClick()
        Next
        Assert.That(form.bmcurrent.Size, [Is].EqualTo(My.Resources._1g14.Size))
        Assert.That(form.Pic11.Size, [Is].EqualTo(form.bmcurrent.Size))
    End Sub

    <Test>
    Public Sub SpotsFillsTowardsTheEyedropperColour()
        Disc(Brushes.Black, New Point(100, 100), 8)
        Disc(Brushes.Green, New Point(300, 200), 10)
        ' A right-button press at the green disc's centre is expected to put its colour,
        ' (0,128,0), into Label7.
        Mouse("Down", New Point(300, 200), MouseButtons.Right)
        Assert.That(form.Label7.BackColor, [Is].EqualTo(Color.FromArgb(0, 128, 0)))
        Encircle(New Point(100, 100), 22)
        ' Checked before Start, so it is already set when the dialog is answered with
        ' RadioButton2.
        modedialog.RadioButton5.Checked = True
        Start(modedialog.RadioButton2)
        Dim centre = form.bmcurrent.GetPixel(100, 100)
        ' The background has red 200 above green 180, so green above red at the centre shows the
        ' fill took the sampled green, not the surroundings.
        Assert.That(centre.G, [Is].GreaterThan(centre.R))
    End Sub

    <Test>
    Public Sub StartWorksAgainAfterCancelAndAfterOk()
        Disc(Brushes.Black, New Point(100, 100), 8)
        Disc(Brushes.Black, New Point(250, 100), 8)
        Encircle(New Point(100, 100), 22)
        ' Cancel first, then OK with the same loop still drawn, to check that a cancelled dialog
        ' leaves Start usable.
        Start(modedialog.RadioButton2, cancel:=True)
        Assert.That(Darkest(New Rectangle(90, 90, 20, 20)), [Is].LessThan(50), "Cancel changes nothing")
        Start(modedialog.RadioButton2)
        Encircle(New Point(250, 100), 22)
        Start(modedialog.RadioButton2)
        Assert.That(Darkest(New Rectangle(90, 90, 20, 20)), [Is].GreaterThan(150))
        Assert.That(Darkest(New Rectangle(240, 90, 20, 20)), [Is].GreaterThan(150))
    End Sub

    <Test>
    Public Sub ScratchesRemovesALineAlongTheDraggedDirection()
        Using g = Graphics.FromImage(form.bmcurrent)
            ' A bar 3 pixels wide, x 199 to 201, from y 60 down to 239.
            g.FillRectangle(Brushes.Black, 199, 60, 3, 180)
        End Using
        ' Switches to rectangle selection; the drag below spans x 180 to 220 and y 40 to 260,
        ' enclosing the whole bar.
        form.RectangleToolStripMenuItem1.PerformClick()
        Drag(New Point(180, 40), New Point(220, 260))
        Start(modedialog.RadioButton1)
        ' This mode changes nothing until a further drag on the picture.
        Assert.That(Darkest(New Rectangle(195, 60, 10, 180)), [Is].LessThan(50), "nothing changes before the drag")
        Drag(New Point(170, 150), New Point(230, 150))
        Assert.That(Darkest(New Rectangle(195, 60, 10, 180)), [Is].GreaterThan(150))
    End Sub

    <Test>
    Public Sub RedEyesLowersRedInsideTheSelectionOnly()
        Disc(Brushes.Red, New Point(315, 150), 15)
        Disc(Brushes.Red, New Point(375, 150), 15)
        ' The loop reaches x 337 at most while the second disc spans 360 to 390, so only the first
        ' disc is selected.
        Encircle(New Point(315, 150), 22)
        Start(modedialog.RadioButton3)
        Assert.That(form.bmcurrent.GetPixel(315, 150).R, [Is].LessThan(150))
        Assert.That(form.bmcurrent.GetPixel(375, 150), [Is].EqualTo(Color.FromArgb(255, 0, 0)))
    End Sub

    <Test>
    Public Sub AnEllipseSelectionIsOutlinedAsAnEllipse()
        form.EllipseToolStripMenuItem1.PerformClick()
        ' The box is 38 pixels square, so its middle is 69 on both axes.
        Drag(New Point(50, 50), New Point(88, 88))
        Dim outline As Point() = GetType(Form1).GetField("regn", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(form)
        Assert.That(outline(0), [Is].EqualTo(New Point(50, 69)), "top edge at half height at the left end")
        Assert.That(outline.First(Function(p) p.X = 69).Y, [Is].EqualTo(50), "and at the top in the middle")
    End Sub

    <Test>
    Public Sub APressInsideMovesTheSelectionAndOneOutsideClearsIt()
        Dim regn = GetType(Form1).GetField("regn", BindingFlags.Instance Or BindingFlags.NonPublic)
        Encircle(New Point(100, 100), 22)
        Dim first As Point = regn.GetValue(form)(0)
        ' A press at the loop's centre falls inside the selection, so dragging by (30,10) shifts
        ' the outline by that amount.
        Drag(New Point(100, 100), New Point(130, 110))
        Assert.That(regn.GetValue(form)(0), [Is].EqualTo(first + New Size(30, 10)))
        ' A press well outside the loop ends the selection and stops Timerselection.
        Mouse("Down", New Point(300, 250))
        Assert.That(form.Timerselection.Enabled, [Is].False)
        Mouse("Move", New Point(320, 260))
        Assert.That(regn.GetValue(form)(0), [Is].EqualTo(first + New Size(30, 10)))
    End Sub

    <Test>
    Public Sub HidePanelAndResizeCentreThePictureInTheWholeWidth()
        ' Button4 hides Panel3; Panel1 is then expected to take all but 15 pixels of the client
        ' width.
        form.Button4.PerformClick()
        Assert.That(form.Panel3.Visible, [Is].False)
        ' The first pass checks Hide panel alone, the second a resize.
        For Each size In {form.Size, New Size(900, 700)}
            form.Size = size
            Assert.That(form.Panel1.Width, [Is].EqualTo(form.ClientSize.Width - 15))
            ' Equal margins mean twice the left offset plus the width equals the panel width;
            ' Within(1) allows for an odd margin being halved.
            Assert.That(2 * form.Pic11.Left + form.Pic11.Width, [Is].EqualTo(form.Panel1.Width).Within(1))
            Assert.That(2 * form.Pic11.Top + form.Pic11.Height, [Is].EqualTo(form.Panel1.Height).Within(1))
        Next
    End Sub

    <Test>
    Public Sub PasteWithoutAnImageSaysSoAndKeepsThePicture()
        ' An empty clipboard makes Paste show its message instead of replacing the picture.
        Clipboard.Clear()
        Dim before = form.bmcurrent
        Dim message = AnswerMessageBox(Sub() form.PasteToolStripMenuItem1.PerformClick())
        Assert.That(message, [Is].EqualTo("Clipboard does not contain an image"))
        Assert.That(form.bmcurrent, [Is].SameAs(before))
    End Sub
End Class
