''' <summary>
''' Checks the main window at start-up and its Help menu. The picture box must show the current
''' bitmap, which matches the _1g14 resource in size and centre pixel. The About test counts
''' showings of the shared aboutform and closes each with a posted OK click, so two menu clicks must
''' open it twice. The help test puts a shell-script viewer in MONO_HELP_VIEWER and waits for the
''' copy it makes of the file handed over.
''' </summary>
<TestFixture>
Public Class StartTests

    <Test>
    Public Sub MainFormShowsTheStartPicture()
        Dim start As Bitmap = My.Resources._1g14
        Using form As New Form1
            form.Show()
            ' Lets pending messages from Show be handled before pixels are read.
            Application.DoEvents()
            Assert.That(form.Pic11.Image, [Is].SameAs(form.bmcurrent))
            Assert.That(form.bmcurrent.Size, [Is].EqualTo(start.Size))
            Assert.That(form.bmcurrent.GetPixel(start.Width \ 2, start.Height \ 2), [Is].EqualTo(start.GetPixel(start.Width \ 2, start.Height \ 2)))
        End Using
    End Sub

    <Test>
    Public Sub AboutOpensAgainAfterOk()
        Dim shown As Integer
        Dim answer As EventHandler = Sub(s, e)
                                         If aboutform.Visible Then
                                             shown += 1
                                             ' Posted so the click runs once the box is up; the
                                             ' Visible test skips the change raised on closing.
                                             aboutform.BeginInvoke(Sub() aboutform.OKButton.PerformClick())
                                         End If
                                     End Sub
        AddHandler aboutform.VisibleChanged, answer
        Using form As New Form1
            form.Show()
            form.AboutToolStripMenuItem.PerformClick()
            form.AboutToolStripMenuItem.PerformClick()
        End Using
        RemoveHandler aboutform.VisibleChanged, answer
        Assert.That(shown, [Is].EqualTo(2))
    End Sub

    ''' <summary>
    ''' Help > Contents and the Help button hand the help file beside the program to the viewer
    ''' that MONO_HELP_VIEWER names; this viewer copies what it is given.
    ''' </summary>
    <Test>
    Public Sub HelpOpensTheHelpFileBesideTheProgram()
        Dim folder = TestContext.CurrentContext.TestDirectory
        Dim viewer = IO.Path.Combine(folder, "viewer.sh"), opened = viewer & ".chm"
        IO.File.WriteAllText(viewer, "#!/bin/sh" & vbLf & "cp ""$1"" """ & opened & """" & vbLf)
        ' The script must be executable before the viewer can be started.
        Process.Start("chmod", "+x " & viewer).WaitForExit()
        Environment.SetEnvironmentVariable("MONO_HELP_VIEWER", viewer)
        Environment.CurrentDirectory = folder
        Using form As New Form1
            form.Show()
            For Each item As ToolStripItem In {form.ContentsToolStripMenuItem, form.HelpButtonmy}
                IO.File.Delete(opened)
                item.PerformClick()
                Dim waited = Stopwatch.StartNew
                ' The viewer runs as a separate process, so the copy is awaited for up to 10
                ' seconds in 50 ms steps.
                While Not IO.File.Exists(opened) AndAlso waited.ElapsedMilliseconds < 10000
                    Threading.Thread.Sleep(50)
                End While
                ' ITSF is the signature at the start of a compiled HTML Help file.
                Assert.That(IO.File.ReadAllBytes(opened).Take(4), [Is].EqualTo(Text.Encoding.ASCII.GetBytes("ITSF")), item.Name)
            Next
        End Using
    End Sub
End Class
