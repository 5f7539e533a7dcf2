Imports SC22

''' <summary>The jobs that talk to the module over its serial lines (stand-in: stubs/).</summary>
Public Class ModuleTests
    ''' <summary>
    ''' The tests use Click to flip the connection, alternating between connecting and
    ''' disconnecting.
    ''' </summary>
    Private Shared Sub Click(ByVal main As frmMain)
        Harness.OnUi(Sub() main.ConnectButton.PerformClick())
    End Sub

    ''' <summary>
    ''' Picks answers frmSelectUSB by selecting the given list entry and then pressing OK through
    ''' Harness.Press, which throws if there is no OK button.
    ''' </summary>
    Private Shared Function Picks(ByVal Item As String) As Action(Of Form)
        Return Sub(f)
                   CType(f, frmSelectUSB).lstUsb.SelectedItem = Item
                   Harness.Press("OK")(f)
               End Sub
    End Function

    <Fact>
    Public Sub AutoSelectConnectsOneModuleAndAsksWhichOfTwo()
        Dim main As frmMain
        ' With a single USB module, connecting opens no dialog and lands on COM3.
        Using New StandIn()
            main = Harness.Start()
            Click(main)
            Harness.OnUi(Sub()
                             Assert.True(main.ConnectButton.Text = "Disconnect", main.ToolStripStatusLabel3.Text)
                             Assert.Equal("COM3", main.SerialPort1.PortName)
                         End Sub)
            Harness.Finish(main)
        End Using
        ' With two USB modules, connecting opens the selection list. Picking "SC22-50001" connects
        ' to COM5, the second port handed to the StandIn.
        Using New StandIn("--usb 3 --usb2 5")
            main = Harness.Start()
            Harness.Answering(Sub() main.ConnectButton.PerformClick(), Picks("SC22-50001"))
            Harness.OnUi(Sub() Assert.Equal("COM5", main.SerialPort1.PortName))
            Click(main)
            ' Pressing Cancel in the selection list must leave the program disconnected with the
            ' port closed.
            Harness.Answering(Sub() main.ConnectButton.PerformClick(), Harness.Press("Cancel"))
            Harness.OnUi(Sub()
                             Assert.Equal("Connect", main.ConnectButton.Text)
                             Assert.False(main.SerialPort1.IsOpen)
                         End Sub)
            Harness.Finish(main)
        End Using
    End Sub

    ''' <summary>
    ''' Setup fills frmConnect with connection type index 1 (shown as Multidrop in SetupTests), port
    ''' 4 (the StandIn's default --rs485 port) and the given station.
    ''' </summary>
    Private Shared Function Setup(ByVal Station As String) As Action(Of Form)
        Return Sub(f)
                   Dim c As frmConnect = CType(f, frmConnect)
                   c.cmbTypCon.SelectedIndex = 1
                   c.cmbComm.SelectedItem = "4"
                   c.cmbStation.Text = Station
                   c.btnOK.PerformClick()
               End Sub
    End Function

    <Fact>
    Public Sub ConnectsByPickedUsbPortAndByRs485Station()
        Using New StandIn()
            Dim main As frmMain = Harness.Start()
            ' The test connects by USB and then disconnects, so the setup change takes effect on
            ' the next connect.
            Harness.ConnectUsb(main, "COM3")
            Click(main)
            Harness.Answering(Sub() main.tsmiSetup.PerformClick(), Setup("1"))
            ' After the setup, this click connects over COM4 as station 1.
            Click(main)
            Harness.OnUi(Sub()
                             Assert.Equal("Disconnect", main.ConnectButton.Text)
                             Assert.Equal("COM4", main.SerialPort1.PortName)
                         End Sub)
            Click(main)
            ' The station changes to 9, and the next connect must fail with the no-response
            ' status, leaving the button at Connect.
            Harness.Answering(Sub() main.tsmiSetup.PerformClick(), Setup("9"))
            Harness.OnUi(Sub()
                             main.ConnectButton.PerformClick()
                             Assert.Equal("Can't Connect Module. Module not Response", main.ToolStripStatusLabel3.Text)
                             Assert.Equal("Connect", main.ConnectButton.Text)
                         End Sub)
            Harness.Finish(main)
        End Using
    End Sub

    <Fact>
    Public Sub AnotherModelOrAnOldVersionIsRefusedAndDisconnectCloses()
        ' Each product string makes the StandIn report another model or an older version. The
        ' single message each raises is answered with OK, and the port must stay closed.
        For Each product As String In {"SC23 V3.2.0", "SC22 V2.0.5"}
            Using New StandIn("--usb 3 --product """ & product & """")
                Dim main As frmMain = Harness.Start()
                Harness.Answering(Sub()
                                      main.tspCmbPort.Text = "COM3"
                                      main.ConnectButton.PerformClick()
                                  End Sub, Harness.Reply(DialogResult.OK))
                Harness.OnUi(Sub()
                                 Assert.Equal("Connect", main.ConnectButton.Text)
                                 Assert.False(main.SerialPort1.IsOpen)
                             End Sub)
                Harness.Finish(main)
            End Using
            ' Start clears Dialogs, so Dialogs(0) is this run's refusal. DialogText captures the
            ' message's caption and private string fields.
            Assert.Contains(If(product.StartsWith("SC23"), "This module isn't SC22.", "isn't support this product version(2.0.5)"),
                            Harness.Dialogs(0))
        Next
        Using New StandIn()
            Dim main As frmMain = Harness.Start()
            ' Start has cleared the refusals recorded above. A normal connect followed by a
            ' disconnect must then close the port.
            Assert.Empty(Harness.Dialogs)
            Harness.ConnectUsb(main)
            Click(main)
            Harness.OnUi(Sub()
                             Assert.Equal("Connect", main.ConnectButton.Text)
                             Assert.False(main.SerialPort1.IsOpen)
                         End Sub)
            Harness.Finish(main)
        End Using
    End Sub

    <Fact>
    Public Sub ConnectAndReadModuleShowTheModulesConfiguration()
        Using New StandIn()
            Dim main As frmMain = Harness.Start()
            Harness.ConnectUsb(main)
            Harness.OnUi(Sub()
                             ' Right after connecting, the display fields hold the configuration
                             ' read from the StandIn's defaults, and the type and station combos
                             ' follow it.
                             Assert.Equal("Input|4 - 20mA|mA|20.000|4.000|-|Output 1|4-20mA|Output 2|0-10V|10.000|0.000",
                                          String.Join("|", main.txtAiNameDsp.Text, main.txtAiTypeDsp.Text, main.txtAiUnitDsp.Text,
                                                      main.txtAiMaxScalDsp.Text, main.txtAiMinScalDsp.Text, main.txtAiRterDsp.Text,
                                                      main.txtAo1NameDsp.Text, main.txtAo1TypeDsp.Text, main.txtAo2NameDsp.Text,
                                                      main.txtAo2TypeDsp.Text, main.txtAo2MaxOutDsp.Text, main.txtAo2MinOutDsp.Text))
                             Assert.Equal(26, main.cmbAiType.SelectedIndex)
                             Assert.Equal(1, main.cmbSetStation.SelectedIndex)
                             ' Local edits are made before tsbRead, and the edit fields must show
                             ' the module's values again afterwards.
                             main.data.Ai.Name = "Changed"
                             main.data.Ao1.MaxOut = 12
                             main.tsbRead.PerformClick()
                             Assert.Equal("Input", main.txtAiName.Text)
                             Assert.Equal("20.000", main.txtAo1MaxOut.Text)
                         End Sub)
            Harness.Finish(main)
        End Using
    End Sub

    <Fact>
    Public Sub WriteModuleWritesSavesRebootsAndReadsBack()
        Using New StandIn()
            Dim main As frmMain = Harness.Start()
            Harness.ConnectUsb(main)
            Dim log As String = ""
            ' The first write is declined by pressing "Cancle" in its confirmation. An unchanged
            ' log shows that nothing was sent.
            Harness.Answering(Sub()
                                  log = main.txtRead.Text
                                  main.tsbWrite.PerformClick()
                              End Sub, Harness.Press("Cancle"))
            Harness.OnUi(Sub() Assert.Equal(log, main.txtRead.Text))

            ' The second write is confirmed with "Write", and its success message is answered with
            ' OK. Only Start clears Dialogs, so the success message is Dialogs(2), after the
            ' cancelled confirmation and this confirmation.
            Harness.Answering(Sub()
                                  main.data.Ai.Name = "Tank"
                                  main.data.Ao2.TypeMode = 2
                                  main.tsbWrite.PerformClick()
                              End Sub, Harness.Press("Write"), Harness.Reply(DialogResult.OK))
            Assert.Contains("Successfully. Write Module.", Harness.Dialogs(2))
            Harness.OnUi(Sub()
                             ' The log must contain the asserted command, and the port must be
                             ' open again once the write finishes.
                             Assert.Contains("#FFWREG0000000155", main.txtRead.Text)
                             Assert.True(main.SerialPort1.IsOpen)
                             ' The test disconnects and overwrites the local values, then
                             ' reconnects. Reading back "Tank" and "0-5V" (TypeMode 2) proves the
                             ' module kept them.
                             main.ConnectButton.PerformClick()
                             main.data.Ai.Name = "Other"
                             main.data.Ao2.TypeMode = 0
                         End Sub)
            Harness.ConnectUsb(main)
            Harness.OnUi(Sub()
                             Assert.Equal("Tank", main.data.Ai.Name)
                             Assert.Equal("0-5V", main.data.Ao2.TypeStr)
                         End Sub)
            Harness.Finish(main)
        End Using
    End Sub

    <Fact>
    Public Sub RebootClosesThePortAndReopensItAfterTheWait()
        Using New StandIn()
            Dim main As frmMain = Harness.Start()
            Harness.ConnectUsb(main)
            Dim openDuringWait As Boolean = True
            ' This answer runs while the success message is still open, so it samples IsOpen
            ' during the wait; the port must be closed then and open again afterwards.
            Harness.Answering(Sub() main.tsbReboot.PerformClick(),
                              Sub(f)
                                  openDuringWait = main.SerialPort1.IsOpen
                                  f.DialogResult = DialogResult.OK
                              End Sub)
            Assert.False(openDuringWait)
            Assert.Contains("Successfully. Reboot Module.", Harness.Dialogs(0))
            Harness.OnUi(Sub()
                             ' The log must contain the asserted command, and the port must be
                             ' open again.
                             Assert.Contains("#FFWREG0001000155", main.txtRead.Text)
                             Assert.True(main.SerialPort1.IsOpen)
                         End Sub)
            Harness.Finish(main)
        End Using
    End Sub

    <Fact>
    Public Sub ReadShowsTheInputValueWithItsDecimals()
        ' The StandIn reports an input of 7.25, which must show with three decimals as 7.250.
        Using New StandIn("--usb 3 --input 7.25")
            Dim main As frmMain = Harness.Start()
            Harness.ConnectUsb(main)
            Harness.OnUi(Sub()
                             main.btnMonRead.PerformClick()
                             Assert.Equal("7.250|Read input success.", main.txtAiValue.Text & "|" & main.ToolStripStatusLabel3.Text)
                             ' A read that fails shows "-" and its error, not a success.
                             main.SerialPort1.Close()
                             main.btnMonRead.PerformClick()
                             Assert.Equal("-|Device port not open", main.txtAiValue.Text & "|" & main.ToolStripStatusLabel3.Text)
                         End Sub)
            Harness.Finish(main)
        End Using
    End Sub

    <Fact>
    Public Sub DebugTabSendsTypedCommandsAndLogsThem()
        Using New StandIn()
            Dim main As frmMain = Harness.Start()
            Harness.ConnectUsb(main)
            Harness.OnUi(Sub()
                             main.tabMain.SelectedTab = main.tpgDebug
                             ' The log is cleared first, so the Contains checks see only this
                             ' test's traffic.
                             main.btnClear.PerformClick()
                             Assert.Equal("", main.txtRead.Text)
                             ' The log shows the typed text prefixed with "<< #FF" and the
                             ' module's reply prefixed with ">>".
                             main.txtSend.Text = "RREG00840010"
                             main.btnSend.PerformClick()
                             Assert.Contains("<< #FFRREG00840010", main.txtRead.Text)
                             Assert.Contains(">> REG>534332322056332E322E3000000000009F", main.txtRead.Text)
                             main.txtSend.Text = "X"
                             ' OnKeyPress is protected, so it is invoked through reflection.
                             ' Pressing Enter (char 13) in txtSend must send the text just as
                             ' btnSend does.
                             GetType(Control).GetMethod("OnKeyPress", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance) _
                                 .Invoke(main.txtSend, {New KeyPressEventArgs(ChrW(13))})
                             Assert.Contains("<< #FFX" & vbNewLine, main.txtRead.Text)
                             Assert.EndsWith(">> OK", main.txtRead.Text)
                             ' After disconnecting, SendCommand returns "" and reports the closed
                             ' port in the status label.
                             main.ConnectButton.PerformClick()
                             Assert.Equal("", main.SendCommand("", "X"))
                             Assert.Equal("Device port not open", main.ToolStripStatusLabel3.Text)
                         End Sub)
            Harness.Finish(main)
        End Using
    End Sub
End Class
