''' <summary>
''' Lists the USB modules found by frmMain.ReadPort (colUsbAvailable holds their device key
''' names). After OK, portName is the PortName of the device picked.
''' </summary>
Public Class frmSelectUSB

    Public colUsbAvailable As New Collection
    Public portName As String = ""

    Private Sub frmSelectUSB_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lstUsb.Items.Clear()
        For Each strKey As String In colUsbAvailable
            lstUsb.Items.Add(strKey)
        Next
        lstUsb.SelectedIndex = 0
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim rKeyUsb As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey( _
            New PortConfig().UsbCfg.key1 & "\" & lstUsb.Text & "\Device Parameters")
        portName = rKeyUsb.GetValue("PortName").ToString
        DialogResult = Windows.Forms.DialogResult.OK
    End Sub

End Class
