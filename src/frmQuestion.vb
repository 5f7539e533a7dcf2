''' <summary>
''' Sets the dialog caption on load to "Write Module - " plus the program name.
''' </summary>
Public Class frmQuestion

    Private Sub frmQuestion_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Text = "Write Module - " & frmMain.ProgramName
    End Sub

End Class
