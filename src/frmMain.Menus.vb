' Handles the main form's menu and toolbar commands, the edits on the Ai, Ao1 and Ao2 device
' controls, the help menu, and the commands that read a module's identity or restart it. Edits
' flow from the controls into the shared data object, either on each value change or when a text
' box loses focus; numeric boxes are then rewritten from data, so invalid text reverts. Writing
' and saving both call SaveFrmControl first and stop when it returns False. Long operations
' disable PnlBase and show a wait cursor, and their Finally blocks restore both. Commands go out
' through SendCommand, and SerialPort1 is closed and reopened around a module restart.
Imports System.IO

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "MainmenuStrip"

    ''' <summary>
    ''' Asks for confirmation, copies the form into data, writes the module, then sends a command
    ''' after which the module restarts; how the link is restored depends on the index selected in
    ''' cmbTypCon.
    ''' </summary>
    Private Sub btnWrite_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsbWrite.Click, tsmiWrite.Click

        Dim ans As DialogResult
        Dim q As New frmQuestion

        ' Only a Cancel result stops the write; any other result continues. The dialog is disposed
        ' right away because ShowDialog does not dispose a modal form.
        ans = q.ShowDialog
        q.Dispose()
        If ans = Windows.Forms.DialogResult.Cancel Then Exit Sub
        ' The Finally block sets panel and cursor back, so every exit from the Try, including an
        ' exception, restores them.
        Cursor = Cursors.WaitCursor
        PnlBase.Enabled = False

        Try
            Dim RecStr As String

            ' AndAlso fixes the order: WriteModule runs only after SaveFrmControl has returned
            ' True, and UpdatePointOld runs only when both succeeded.
            If SaveFrmControl() AndAlso WriteModule() Then
                data.UpdatePointOld()

                ' The reboot handler sends this same command; from here on the code treats the
                ' module as restarting.
                RecStr = SendCommand("W", "0001000155", -1, 0)
                ' Index 0 is the branch that closes SerialPort1, waits, reopens it and reads the
                ' module again; other indexes never close the port here.
                If frmConnect1.cmbTypCon.SelectedIndex = 0 Then
                    Try
                        SerialPort1.Close()
                    Catch When Err.Number = 57
                        SerialPort1.Close()
                    Catch ex As Exception
                        ShowTssl("Error! Sub WriteModuleToolStripMenuItem_Click : " & ex.Message)
                    End Try

                    ToolStripStatusLabel3.Text = "SC22 is Rebootting. Please Wait ."
                    ' The wait gives the module time to restart before the port is reopened; the
                    ' reboot handler waits 20000 here instead of 10000.
                    Delay(10000, True)
                    Windows.Forms.MessageBox.Show("Successfully. Write Module.", "Write Module - " & ProgramName, Windows.Forms.MessageBoxButtons.OK,
                                                   Windows.Forms.MessageBoxIcon.Asterisk)
                    ShowTssl("Successfully. Write Module.")


                    ' If reopening or reading fails, Open is tried a second time; only when that
                    ' also fails is the connection shown as off and the user told to check the
                    ' cable.
                    Try
                        SerialPort1.Open()
                        SC22_Read()
                    Catch ex As Exception
                        Try
                            SerialPort1.Open()
                        Catch ex1 As Exception
                            DisplayConON(False)
                            Windows.Forms.MessageBox.Show("Can't Open Port. Please Check Connection Cable.", "Error! Open Port - " &
                                             ProgramName, Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
                            ShowTssl("Can't Open Port.")
                        End Try
                    End Try
                Else
                    ' Only for this protocol value is the new port configuration copied into port
                    ' and applied to SerialPort1; for any other protocol the write still counts as
                    ' successful, but the user is told to reconnect by USB.
                    If data.PortConfig.Protocol = PortConfig.enmProtocol.Zaldedor_ASCII Then
                        ToolStripStatusLabel3.Text = "SC22 is Rebootting. Please Wait ."
                        port.Copy(data.PortConfig)

                        RefreshInitialControl()
                        ' port stores list indexes, not raw values, so the real settings are
                        ' looked up in the combo items: if port.BaudRate is 2, the third item of
                        ' cmbBaudRate becomes the baud rate. DataBit works the same way.
                        SerialPort1.BaudRate = frmConnect1.cmbBaudRate.Items(port.BaudRate)
                        SerialPort1.DataBits = frmConnect1.cmbDataBit.Items(port.DataBit)
                        ' The stored number is used directly as a Parity enum value, so it must
                        ' follow the enum order: 0 None, 1 Odd, 2 Even.
                        SerialPort1.Parity = port.Parity
                        ' StopBit is stored one lower than the StopBits enum: 0 becomes One (1)
                        ' and 1 becomes Two (2), so None (0) cannot be reached from a non-negative
                        ' value.
                        SerialPort1.StopBits = port.StopBit + 1
                        SerialPort1.RtsEnable = True
                        Windows.Forms.MessageBox.Show("Successfully. Write Module.", "Write Module - " & ProgramName, Windows.Forms.MessageBoxButtons.OK,
                                                      Windows.Forms.MessageBoxIcon.Asterisk)
                        ShowTssl("Successfully. Write Module.")
                    Else
                        Windows.Forms.MessageBox.Show("Successfully. Write Module." & vbNewLine &
                                    "This Program Support Zaldedor ASCII Protocol Only." & vbNewLine &
                                    "If you want to use this program to connect Module. Please connect by USB.",
                                    "Write Module - " & ProgramName,
                                    Windows.Forms.MessageBoxButtons.OK,
                                    Windows.Forms.MessageBoxIcon.Asterisk)
                        ShowTssl("Successfully. Write Module.")
                    End If
                End If
            Else
                ' Reached when SaveFrmControl or WriteModule returned False; UpdatePointOld is not
                ' called on this path and no command is sent.
                Windows.Forms.MessageBox.Show("Not Successfully. Write Module. Please Try Again.", "Write Module - " & ProgramName, Windows.Forms.MessageBoxButtons.OK,
                                              Windows.Forms.MessageBoxIcon.Exclamation)
                ShowTssl("Not Successfully. Write Module. Please Try Again.")
            End If
        Catch ex As Exception
            ' Any exception inside the Try, including one from SendCommand or the port settings,
            ' ends here and is shown only in the status bar.
            ShowTssl("Error! - Sub btnWrite_Click : " & Err.Description)
        Finally
            ' Runs on every path, so the display is refreshed even after a failed or interrupted
            ' write.
            RefreshDisplay(False)
            PnlBase.Enabled = True
            Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Controls are refreshed before the display, and neither refresh runs when OpenFile returns
    ''' False; a failed load is only reported in the status bar.
    ''' </summary>
    Private Sub tsmiOpen_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsbOpen.Click, tsmiOpen.Click
        If OpenFile() Then
            RefreshControl(False, False)
            RefreshDisplay(False)
        Else
            ShowTssl("Not Successful Load File.")
        End If
    End Sub

    ''' <summary>
    ''' Form values must first be copied into data by SaveFrmControl; if it returns False, the save
    ''' is skipped with no message from this handler.
    ''' </summary>
    Private Sub tsmiSave_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsbSave.Click, tsmiSave.Click
        Try
            If Not SaveFrmControl() Then Exit Sub
            If Not SaveFile() Then ShowTssl("Not Successful Save File. Please Try Again.")
        Catch ex As Exception
            ShowTssl("Error!" & ex.ToString)
        End Try
    End Sub


    ''' <summary>
    ''' End stops the process without raising FormClosing, so the closing handler is called by hand
    ''' first. It receives Nothing for sender and e, so it must not depend on them.
    ''' </summary>
    Private Sub tsmiExit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsmiExit.Click
        Me.frmMain_FormClosing(Nothing, Nothing)
        End
    End Sub
#End Region

#Region "Tab Device - Ao"

    ''' <summary>
    ''' In every value handler of this region, a control whose Tag is "Edit" is not copied into
    ''' data, so setting Tag to "Edit" around a programmatic update stops that update from being
    ''' written back.
    ''' </summary>
    Private Sub nudAo1MinIn_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles nudAo1MinIn.ValueChanged
        If nudAo1MinIn.Tag = "Edit" Then Exit Sub
        With data.Ao1
            .MinIn = nudAo1MinIn.Value
        End With
    End Sub

    Private Sub nudAo1Point_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles nudAo1Point.ValueChanged
        If nudAo1Point.Tag = "Edit" Then Exit Sub
        With data.Ao1
            ' MaxOutStr and MinOutStr are read back after Point is set, so the two output boxes
            ' show the strings data now produces; no other Ao1 handler here updates them.
            .Point = nudAo1Point.Value
            txtAo1MaxOut.Text = .MaxOutStr
            txtAo1MinOut.Text = .MinOutStr
        End With
    End Sub

    Private Sub nudAo1MaxIn_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles nudAo1MaxIn.ValueChanged
        If nudAo1MaxIn.Tag = "Edit" Then Exit Sub
        With data.Ao1
            .MaxIn = nudAo1MaxIn.Value
        End With
    End Sub

    Private Sub nudAo1Burn_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles nudAo1Burn.ValueChanged
        If nudAo1Burn.Tag = "Edit" Then Exit Sub
        With data.Ao1
            ' BurnOut is indexed by burn type, and the up-down value is stored as the Percent
            ' form.
            .BurnOut(clsAoData.enmBurnType.Percent) = nudAo1Burn.Value
        End With
    End Sub

    Private Sub cmbAo2Type_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbAo2Type.SelectedIndexChanged
        ' TypeMode is set and the form refreshed only when the index really changed, so an event
        ' raised again with the same index does no more work; -1 (no selection) is ignored.
        If cmbAo2Type.SelectedIndex <> -1 AndAlso data.Ao2.TypeMode <> cmbAo2Type.SelectedIndex Then
            data.Ao2.TypeMode = cmbAo2Type.SelectedIndex
            RefreshControl(False, False)
        End If
        ' Index 0 disables every Ao2 field; any other index, including -1 when nothing is
        ' selected, enables them all.
        Select Case cmbAo2Type.SelectedIndex
            Case 0
                txtAo2Name.Enabled = False
                txtAo2Unit.Enabled = False
                nudAo2MaxIn.Enabled = False
                nudAo2MinIn.Enabled = False
                nudAo2Burn.Enabled = False
                nudAo2Point.Enabled = False
            Case Else
                txtAo2Name.Enabled = True
                txtAo2Unit.Enabled = True
                nudAo2MaxIn.Enabled = True
                nudAo2MinIn.Enabled = True
                nudAo2Burn.Enabled = True
                nudAo2Point.Enabled = True
        End Select

    End Sub

    Private Sub nudAo2Point_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles nudAo2Point.ValueChanged
        If nudAo2Point.Tag = "Edit" Then Exit Sub
        With data.Ao2
            .Point = nudAo2Point.Value
            txtAo2MaxOut.Text = .MaxOutStr
            txtAo2MinOut.Text = .MinOutStr
        End With
    End Sub

    Private Sub nudAo2Burn_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles nudAo2Burn.ValueChanged
        If nudAo2Burn.Tag = "Edit" Then Exit Sub
        With data.Ao2
            .BurnOut(clsAoData.enmBurnType.Percent) = nudAo2Burn.Value
        End With
    End Sub

    Private Sub nudAo2MaxIn_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles nudAo2MaxIn.ValueChanged
        If nudAo2MaxIn.Tag = "Edit" Then Exit Sub
        With data.Ao2
            .MaxIn = nudAo2MaxIn.Value
        End With
    End Sub

    Private Sub nudAo2MinIn_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles nudAo2MinIn.ValueChanged
        If nudAo2MinIn.Tag = "Edit" Then Exit Sub
        With data.Ao2
            .MinIn = nudAo2MinIn.Value
        End With
    End Sub

#End Region

#Region "Device - Ai"

    Private Sub cmbAiType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbAiType.SelectedIndexChanged
        ' A header moves to the entry after it. A picked type is set on the input (its setter
        ' resets the defaults), and the form shows them.
        cmbAiTypeChangeSelectedIndex()
        If cmbAiType.SelectedIndex <> -1 AndAlso data.Ai.TypeMode <> cmbAiType.SelectedIndex Then
            data.Ai.TypeMode = cmbAiType.SelectedIndex
            RefreshControl(False, False)
        End If
        Select Case cmbAiType.SelectedIndex
            Case 0
                ' Setting both output combos to 0 raises their SelectedIndexChanged handlers; for
                ' Ao2 that handler also disables its fields.
                cmbAo1Type.SelectedIndex = 0
                cmbAo1Type.Enabled = False
                cmbAo2Type.SelectedIndex = 0
                cmbAo2Type.Enabled = False
                txtAiUnit.Enabled = False
                txtAiMaxIn.Enabled = False
                txtAiMinIn.Enabled = False
                txtAiMaxScal.Enabled = False
                txtAiMinScal.Enabled = False
                nudAiPoint.Enabled = False
            ' Types 1 to 16 allow the input limits but keep scaling and Point locked; types 17 to
            ' 28 unlock everything. An index of -1 or above 28 matches no case and leaves every
            ' Enabled state as it was.
            Case 1 To 16
                cmbAo1Type.Enabled = True
                cmbAo2Type.Enabled = True
                txtAiUnit.Enabled = True
                txtAiMaxIn.Enabled = True
                txtAiMinIn.Enabled = True
                txtAiMaxScal.Enabled = False
                txtAiMinScal.Enabled = False
                nudAiPoint.Enabled = False

            Case 17 To 24
                cmbAo1Type.Enabled = True
                cmbAo2Type.Enabled = True
                txtAiUnit.Enabled = True
                txtAiMaxIn.Enabled = True
                txtAiMinIn.Enabled = True
                txtAiMaxScal.Enabled = True
                txtAiMinScal.Enabled = True
                nudAiPoint.Enabled = True
            Case 25, 26, 27, 28
                cmbAo1Type.Enabled = True
                cmbAo2Type.Enabled = True
                txtAiUnit.Enabled = True
                txtAiMaxIn.Enabled = True
                txtAiMinIn.Enabled = True
                txtAiMaxScal.Enabled = True
                txtAiMinScal.Enabled = True
                nudAiPoint.Enabled = True
        End Select
        ' Every label in lblUnits takes the unit in data after each selection event, even when the
        ' type did not change.
        For Each lbl As Label In lblUnits
            lbl.Text = data.Ai.Unit
        Next

    End Sub

    Private Sub txtAiMaxIn_LostFocus(ByVal sender As Object, ByVal e As EventArgs) Handles txtAiMaxIn.LostFocus
        With data.Ai
            Dim v As Single
            ' Non-numeric text leaves data untouched, and the box is then rewritten from MaxInStr,
            ' so the invalid text reverts.
            If IsNumeric(txtAiMaxIn.Text) Then
                v = Single.Parse(txtAiMaxIn.Text)
                ' A new MaxIn also resets MaxScal to the same number: typing 20 over 10 sets both
                ' to 20. Re-entering the current value keeps a MaxScal that was edited separately.
                If .MaxIn <> v Then
                    .MaxIn = v
                    .MaxScal = v
                End If
            End If
            txtAiMaxIn.Text = .MaxInStr
            txtAiMaxScal.Text = .MaxScalStr
        End With
    End Sub

    Private Sub txtAiMinIn_LostFocus(ByVal sender As Object, ByVal e As EventArgs) Handles txtAiMinIn.LostFocus
        With data.Ai
            Dim v As Single
            If IsNumeric(txtAiMinIn.Text) Then
                v = Single.Parse(txtAiMinIn.Text)
                ' Same rule as MaxIn: a changed MinIn is copied into MinScal, while an unchanged
                ' one leaves MinScal alone.
                If .MinIn <> v Then
                    .MinIn = v
                    .MinScal = v
                End If
            End If
            txtAiMinIn.Text = .MinInStr
            txtAiMinScal.Text = .MinScalStr
        End With
    End Sub

    Private Sub txtAiName_LostFocus(ByVal sender As Object, ByVal e As EventArgs) Handles txtAiName.LostFocus
        With data.Ai
            ' Name and Unit are stored exactly as typed, with no check and no rewrite of the box.
            .Name = txtAiName.Text
        End With
    End Sub

    Private Sub txtAiUnit_LostFocus(ByVal sender As Object, ByVal e As EventArgs) Handles txtAiUnit.LostFocus
        With data.Ai
            .Unit = txtAiUnit.Text
        End With
    End Sub

    Private Sub txtAiMaxScal_LostFocus(ByVal sender As Object, ByVal e As EventArgs) Handles txtAiMaxScal.LostFocus
        With data.Ai
            If IsNumeric(txtAiMaxScal.Text) Then
                ' Only the scaled end changes; MaxIn is not touched, so after this edit the
                ' scaling can differ from the input range.
                .MaxScal = Single.Parse(txtAiMaxScal.Text)
            End If
            txtAiMaxScal.Text = .MaxScalStr

        End With
    End Sub

    Private Sub txtAiMinScal_LostFocus(ByVal sender As Object, ByVal e As EventArgs) Handles txtAiMinScal.LostFocus
        With data.Ai
            If IsNumeric(txtAiMinScal.Text) Then
                ' Same as MaxScal: only MinScal changes, and non-numeric text reverts to the
                ' stored value.
                .MinScal = Single.Parse(txtAiMinScal.Text)
            End If
            txtAiMinScal.Text = .MinScalStr
        End With
    End Sub


#End Region

#Region "Device - Ao"

    ''' <summary>
    ''' The Ao name and unit boxes follow the same rule as the Ai ones: the text is stored as typed
    ''' when the box loses focus.
    ''' </summary>
    Private Sub txtAo1Name_LostFocus(ByVal sender As Object, ByVal e As EventArgs) Handles txtAo1Name.LostFocus
        With data.Ao1
            .Name = txtAo1Name.Text
        End With
    End Sub

    Private Sub txtAo1Unit_LostFocus(ByVal sender As Object, ByVal e As EventArgs) Handles txtAo1Unit.LostFocus
        With data.Ao1
            .Unit = txtAo1Unit.Text
        End With
    End Sub

    Private Sub txtAo2Name_LostFocus(ByVal sender As Object, ByVal e As EventArgs) Handles txtAo2Name.LostFocus
        With data.Ao2
            .Name = txtAo2Name.Text
        End With
    End Sub

    Private Sub txtAo2Unit_LostFocus(ByVal sender As Object, ByVal e As EventArgs) Handles txtAo2Unit.LostFocus
        With data.Ao2
            .Unit = txtAo2Unit.Text
        End With
    End Sub

#End Region


#Region "Help Menu"

    Private Sub tsmiViewHelp_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsmiViewHelp.Click
        Try
            Dim info As New System.Diagnostics.Process

            ' The path is the application folder, then a Help subfolder, then InitialFileHelp. Any
            ' failure to start it shows one fixed message, and the exception detail is dropped.
            info.StartInfo.FileName = GetAppPath() & "\Help\" & InitialFileHelp
            info.Start()
        Catch ex As Exception
            MessageBox.Show("Can't open Help File.", frmMain.ProgramName & " - " & "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

#Region "Communication"

    ''' <summary>
    ''' Reads the module's identity, checks its model and version, and on success loads its
    ''' configuration and shows the connection as on; every other outcome closes the port and shows
    ''' it as off.
    ''' </summary>
    Private Sub SC22_Reconnect()
        Try
            Dim strRec As String, k As Integer, VersionText As String, Version As Single
            Dim a() As String
            strRec = ""
            'Read Product Name and Version
            strRec = SendCommand("R", "00840010", -1, -1)
            If strRec = "" Then
                Windows.Forms.MessageBox.Show("Module is not response.", "Error! - " & ProgramName, Windows.Forms.MessageBoxButtons.OK,
                                              Windows.Forms.MessageBoxIcon.Error)
            Else
                ' The reply is expected to hold a model name, then " V", then a dotted version:
                ' for "MODEL V2.10", k is 5, the model is "MODEL", VersionText is "2.10" and a
                ' holds "2" and "10". The search ignores case, so " v" also matches.
                strRec = clsFunc.HexSubStr(strRec, 0, 16)
                k = strRec.IndexOf(" V", StringComparison.CurrentCultureIgnoreCase)
                If k = -1 Then
                    Windows.Forms.MessageBox.Show("Can't read product version.", "Error! - " & ProgramName, Windows.Forms.MessageBoxButtons.OK,
                                                  Windows.Forms.MessageBoxIcon.Error)
                Else
                    ' The text before " V" is trimmed and compared with DataConfig.Model, ignoring
                    ' case.
                    If String.Compare(strRec.Substring(0, k).Trim, DataConfig.Model, True) = 0 Then
                        VersionText = strRec.Substring(k + 2).Trim
                        a = VersionText.Split(".")
                        ' Each dotted part must be numeric; Exit Try jumps past the Catch straight
                        ' to ClosePort.
                        For Each s As String In a
                            If Not IsNumeric(s) Then
                                Windows.Forms.MessageBox.Show("Product version isn't numeric.", "Warning! - " & ProgramName, Windows.Forms.MessageBoxButtons.OK,
                                                    Windows.Forms.MessageBoxIcon.Exclamation)
                                Exit Try
                            End If
                        Next

                        Version = 0
                        ' Only the first two parts are used, so "2.10.3" gives 2.1. A version with
                        ' no dot makes a(1) fail and lands in the Catch. Exactly 2.0 is rejected,
                        ' while 2.05 is accepted.
                        Version = Single.Parse(a(0) & "." & a(1))
                        If Version > 2.0 Then
                            DataConfig.ModuleVersion = Version
                            ReadModuleConfig()
                            RefreshControl(True, True)
                            DisplayConON(True)
                            ' Success is the only path that returns here, skipping ClosePort and
                            ' the second Try block with its Finally that resets PnlBase and the
                            ' cursor.
                            Exit Sub
                        Else
                            Windows.Forms.MessageBox.Show("This software isn't support this product version(" &
                                                          VersionText & ").", "Warning! - " & ProgramName,
                                                          Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
                        End If
                    Else
                        Windows.Forms.MessageBox.Show("This module isn't " & DataConfig.Model & ".", "Warning! - " & ProgramName,
                                                      Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
                    End If
                End If
            End If

        Catch ex As Exception
            Windows.Forms.MessageBox.Show(ex.Message, "Error! - " & ProgramName, Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
        End Try
        ' Reached after any failure above: the port is closed, and SerialPort1 too when
        ' ConnectButton still reads "Disconnect".
        ClosePort()

        Try
            If ConnectButton.Text = "Disconnect" Then
                Try
                    If SerialPort1.IsOpen Then SerialPort1.Close()
                Catch When Err.Number = 57
                    SerialPort1.Close()
                Catch ex As Exception
                    Windows.Forms.MessageBox.Show(ex.Message, "Error! Port Close - " & ProgramName, Windows.Forms.MessageBoxButtons.OK,
                                                 Windows.Forms.MessageBoxIcon.Error)
                End Try
                DisplayConON(False)
            End If
        Catch ex As Exception
            ' If checking the button fails, SerialPort1 is still closed, the form is shown as
            ' disconnected, and the original error is reported both in a message box and in the
            ' status bar.
            Try
                If SerialPort1.IsOpen Then SerialPort1.Close()
            Catch When Err.Number = 57
                SerialPort1.Close()
            Catch ex1 As Exception
                Windows.Forms.MessageBox.Show(ex1.Message, "Error! Port Close - " & ProgramName, Windows.Forms.MessageBoxButtons.OK,
                                             Windows.Forms.MessageBoxIcon.Error)
            Finally
                DisplayConON(False)
                Windows.Forms.MessageBox.Show(ex.Message, "Error! - " & ProgramName, Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
                ShowTssl(ex.Message)
            End Try

        Finally
            PnlBase.Enabled = True
            Cursor = Cursors.Default
        End Try
    End Sub
    ''' <summary>
    ''' Sends the same command as the write handler, without writing anything first. For index 0 it
    ''' closes SerialPort1, waits 20000, and reopens the port with one retry, but does not read the
    ''' module again; other connection types only report success.
    ''' </summary>
    Private Sub tsbReboot_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbReboot.Click, tsmiReboot.Click
        Me.Cursor = Cursors.WaitCursor
        PnlBase.Enabled = False
        Try
            Dim strRec As String

            strRec = SendCommand("W", "0001000155", -1, 0)
            If frmConnect1.cmbTypCon.SelectedIndex = 0 Then
                Try
                    SerialPort1.Close()
                Catch When Err.Number = 57
                    SerialPort1.Close()
                Catch ex As Exception
                    ShowTssl("Error! Sub tsbReboot_Click : " & ex.Message)
                End Try

                ToolStripStatusLabel3.Text = "SC22 is Rebootting. Please Wait ."

                Delay(20000, True)

                Windows.Forms.MessageBox.Show("Successfully. Reboot Module.", "Reboot Module  - " & ProgramName, Windows.Forms.MessageBoxButtons.OK,
                                                Windows.Forms.MessageBoxIcon.Asterisk)
                ShowTssl("Successfully. Reboot Module.")
                Try
                    SerialPort1.Open()
                Catch ex As Exception
                    Try
                        SerialPort1.Open()
                    Catch ex1 As Exception
                        DisplayConON(False)
                        Windows.Forms.MessageBox.Show("Can't Open Port. Please Check Connection Cable.", "Error! Open Port - " &
                                         ProgramName, Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
                        ShowTssl("Can't Open Port.")
                    End Try
                End Try
            Else
                ToolStripStatusLabel3.Text = "SC22 is Rebootting. Please Wait ."
                Windows.Forms.MessageBox.Show("Successfully. Reboot Module.", "Reboot Module - " & ProgramName, Windows.Forms.MessageBoxButtons.OK,
                                              Windows.Forms.MessageBoxIcon.Asterisk)
                ShowTssl("Successfully. Reboot Module.")
            End If

        Catch ex As Exception
            ShowTssl("Error! Sub tsbReboot_Click : " & ex.Message)
        Finally
            PnlBase.Enabled = True
            Cursor = Cursors.Default
        End Try

    End Sub

#End Region

End Class
