''' <summary>
''' The password prompt: OK returns DialogResult.OK with the typed text in Password.
''' </summary>
Public Class frmEnterPassword

    Public Sub New()
        InitializeComponent()
    End Sub

    Public ReadOnly Property Password As String
        Get
            Return txtPassword.Text
        End Get
    End Property
End Class
