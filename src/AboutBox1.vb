''' <summary>
''' About box. OK closes it with DialogResult.OK, so the one instance in tdeclare opens again.
''' </summary>
Public Class AboutBox1

    Private Sub AboutBox1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = "About " & My.Application.Info.Title
        LabelTitle.Text = My.Application.Info.Title
        LabelVersion.Text = "Version " & My.Application.Info.Version.ToString
    End Sub
End Class
