''' <summary>
''' Help -> About: the program name, and the connected module's product version and serial number.
''' frmMain enables lblProductver and lblSerialNum while connected.
''' </summary>
Public Class frmAbout

    Private Sub frmAbout_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Text = "About - " & frmMain.ProgramName
        lblProgram.Text = frmMain.ProgramName
        lblProductver.Text = "Product Version : " & DataConfig.ModuleVersion.ToString
        lblSerialNum.Text = "Serial Number : " & frmMain.data.SerialNumber
    End Sub

End Class
