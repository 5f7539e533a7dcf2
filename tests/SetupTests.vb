''' <summary>Communication -> Setup and Initial.xml.</summary>
Public Class SetupTests
    <Fact>
    Public Sub SetupSettingsSurviveCloseAndStart()
        Using New StandIn()
            Dim main As Global.SC22.frmMain = Harness.Start()
            ' Every field of frmConnect is set and accepted. The window is then closed, and the
            ' second Start passes KeepInitial, so the Initial.xml from the first run is not
            ' deleted.
            Harness.Answering(Sub() main.tsmiSetup.PerformClick(),
                              Sub(f)
                                  Dim c As Global.SC22.frmConnect = CType(f, Global.SC22.frmConnect)
                                  c.cmbTypCon.SelectedIndex = 1
                                  c.cmbComm.SelectedItem = "4"
                                  c.cmbStation.Text = "7"
                                  c.cmbBaudRate.SelectedIndex = 2
                                  c.cmbDataBit.SelectedIndex = 1
                                  c.cmbParity.SelectedIndex = 2
                                  c.cmbStopBit.SelectedIndex = 1
                                  c.txtTMOut.Text = "2"
                                  c.btnOK.PerformClick()
                              End Sub)
            Harness.Finish(main)

            main = Harness.Start(KeepInitial:=True)
            Dim shown As String = ""
            ' The dialog is only read and then accepted, so the values it opens with are the ones
            ' restored at start.
            Harness.Answering(Sub() main.tsmiSetup.PerformClick(),
                              Sub(f)
                                  Dim c As Global.SC22.frmConnect = CType(f, Global.SC22.frmConnect)
                                  shown = String.Join(",", c.cmbTypCon.Text, c.cmbComm.Text, c.cmbStation.Text, c.cmbBaudRate.Text,
                                                      c.cmbDataBit.Text, c.cmbParity.Text, c.cmbStopBit.Text, c.txtTMOut.Text)
                                  c.btnOK.PerformClick()
                              End Sub)
            Harness.Finish(main)
            ' The expected texts show what each index picked above displays: type index 1 is
            ' Multidrop, baud rate index 2 is 19200, data bit index 1 is 7, parity index 2 is Even
            ' and stop bit index 1 is 2.
            Assert.Equal("Multidrop,4,7,19200,7,Even,2,2", shown)
        End Using
    End Sub
End Class
