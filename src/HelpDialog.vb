''' <summary>
''' A Help menu dialog: a title, a read-only text and a Close button.
''' </summary>
Public Class HelpDialog

    Public Sub New(title As String, height As Integer, lines As String())
        InitializeComponent()
        Me.Text = title
        Me.ClientSize = New Size(Me.ClientSize.Width, height)
        txtHelp.Text = String.Join(vbCrLf, lines)
    End Sub

    Private Sub HelpDialog_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        txtHelp.Select(0, 0)
    End Sub

End Class
