''' <summary>
''' Lets the user pick one of three spotsmodes (scratches, spots, red eyes) and one of three colour
''' sources, and reports the choice through properties after the form is hidden. Each colour source
''' is the BackColor of a label: Label2 is set through centrcolor, Label3 through Eyedroppercolor,
''' and Label4 from the colour dialog behind Button1. Both closing buttons hide the form rather than
''' close it, so the caller reads Cancel and DialogResult afterwards.
''' </summary>
Public Class Form2
    Private m_cancel As Boolean

    ''' <summary>
    ''' True only after Button2; Activated and Button3 both reset it to False.
    ''' </summary>
    Public ReadOnly Property Cancel As Boolean
        Get
            Return m_cancel
        End Get
    End Property

    ''' <summary>
    ''' A spotsmodes value: scratches, spots or red eyes.
    ''' </summary>
    Public ReadOnly Property currentmode As Integer
        Get
            Dim crmode As Integer
            If RadioButton1.Checked Then
                crmode = spotsmodes.scratches
            ElseIf RadioButton2.Checked Then
                crmode = spotsmodes.spots
            Else
                crmode = spotsmodes.redeyes
            End If
            Return crmode
        End Get
    End Property

    ''' <summary>
    ''' The getter returns the label colour for whichever of RadioButton4, 5 or 6 is checked, or an
    ''' empty Color when none is; the setter writes only Label2, so a set value is read back only
    ''' while RadioButton4 is checked.
    ''' </summary>
    Public Property centrcolor As Color
        Get
            Dim tcolor As Color
            If RadioButton4.Checked Then
                tcolor = Label2.BackColor
            ElseIf RadioButton5.Checked Then
                tcolor = Label3.BackColor
            ElseIf RadioButton6.Checked Then
                tcolor = Label4.BackColor
            End If
            Return tcolor
        End Get
        Set(ByVal value As Color)
            Label2.BackColor = value
        End Set
    End Property

    Public WriteOnly Property Eyedroppercolor As Color

        Set(ByVal value As Color)
            Label3.BackColor = value
        End Set
    End Property

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' Label4 takes the dialog's colour whichever way the dialog was closed.
        ColorDialog1.ShowDialog()
        Label4.BackColor = ColorDialog1.Color
    End Sub

    Private Sub Form2_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        m_cancel = False
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        m_cancel = True
        Me.DialogResult = DialogResult.Cancel
        Me.Hide()
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        ' Under Mono a hidden dialog is not activated again, so Activated cannot reset this.
        m_cancel = False
        Me.DialogResult = DialogResult.OK
        Me.Hide()
    End Sub

    Private Sub RadioButton1_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton1.CheckedChanged

    End Sub


    Private Sub RadioButton6_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton6.CheckedChanged
        Button1enable()
    End Sub

    Sub Button1enable()
        ' Enabled only when RadioButton2 and RadioButton6 are both checked; both their handlers
        ' call this because either change can flip it.
        Button1.Enabled = False
        If RadioButton2.Checked Then
            If RadioButton6.Checked Then
                Button1.Enabled = True
            Else
                Button1.Enabled = False
            End If
        End If
    End Sub


    Private Sub RadioButton2_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton2.CheckedChanged
        If RadioButton2.Checked Then
            Label5.Enabled = True
            Panel2.Enabled = True
        Else
            Label5.Enabled = False
            Panel2.Enabled = False
        End If
        Button1enable()
    End Sub
End Class
