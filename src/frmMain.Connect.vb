' Handles the main form's connect/disconnect button and its calibration menu items. Connecting
' opens either a USB port or a multidrop serial link with a manually scanned baud rate. It then
' reads the module's identification string and accepts the module only if the model matches
' DataConfig.Model and the version is above 2. On acceptance it stores the version, reads the
' module configuration and refreshes the controls; on any rejection ClosePort releases the port.
' Disconnecting and any unexpected exception close SerialPort1 and switch the display to the
' disconnected state, and the calibration handlers write pending analog configuration, with the
' user's consent, before opening the matching calibration dialog.
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Form"

    Private Sub tsbCon_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConnectButton.Click
        Try
            ' The outer Finally restores the panel and cursor on every path, including the early
            ' Exit Sub returns inside the Try.
            Me.Cursor = Cursors.WaitCursor
            PnlBase.Enabled = False

            ' The button caption selects the action: "Connect" opens and verifies a module,
            ' "Disconnect" closes the port, and any other caption does nothing.
            If ConnectButton.Text = "Connect" Then
                ' Connection type index 0 is USB and index 1 is multidrop; multidrop needs a
                ' selected COM port before anything is opened.
                If frmConnect1.cmbTypCon.SelectedIndex = 1 And frmConnect1.cmbComm.SelectedIndex = -1 Then
                    MessageBox.Show("Please Select Commport and Then Try Again.", "Warning! - " & frmMain.ProgramName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Exit Sub
                ElseIf frmConnect1.cmbTypCon.SelectedIndex = 0 Then
                    If OpenUSBPort() = False Then Exit Sub
                Else 'Index = 1 : Multidrop
                    'Get Station from combobox
                    If frmConnect1.cmbTypCon.SelectedIndex = 1 AndAlso Not IsNumeric(frmConnect1.cmbStation.Text) Then
                        MessageBox.Show("Station Incorrect. Please Insert Station and then Try again.", "Warning! - " & ProgramName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Exit Sub
                    End If

                    If ScanBaudRateManual() = False Then Exit Sub
                End If
                '---------------------------------------------------------------------

                Dim Res As String = ""
                Dim PosRes As Integer
                Dim PosVersion As Single
                Dim ArrTemp As String()
                Dim Temp As String

                'Read Product Version Model
                '---------------------------------------------------------------
                Res = SendCommand("R", "00840010", -1, -1)
                If Res = "" Then
                    MessageBox.Show("Module is not response.", "Error! - " & ProgramName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Else
                    Res = clsFunc.HexSubStr(Res, 0, 16)

                    ' The reply is expected as "<model> V<version>"; the text before " V" is the
                    ' model and the text after it is the version.
                    PosRes = Res.IndexOf(" V", StringComparison.CurrentCultureIgnoreCase)
                    If PosRes = -1 Then
                        MessageBox.Show("Can't read product version.", "Error! - " & ProgramName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        GoTo zExit
                    End If

                    ' The model comparison ignores case, so "abc" matches a configured "ABC".
                    If String.Compare(Res.Substring(0, PosRes).Trim, DataConfig.Model, True) <> 0 Then
                        MessageBox.Show("This module isn't " & DataConfig.Model & ".", "Warning! - " & ProgramName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        GoTo zExit
                    End If

                    Temp = Res.Substring(PosRes + 2).Trim

                    'Check Product Version
                    ArrTemp = Temp.Split(".")
                    For Each T As String In ArrTemp
                        If IsNumeric(T) = False Then
                            MessageBox.Show("Product version isn't numeric.", "Warning! - " & ProgramName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                            GoTo zExit
                        End If
                    Next
                    PosVersion = 0
                    PosVersion = Single.Parse(ArrTemp(0) & "." & ArrTemp(1), Globalization.CultureInfo.InvariantCulture)
                    ' Worked example: "2.0" gives 2 and is rejected, while "2.10" gives 2.1 and is
                    ' accepted.
                    If PosVersion <= 2 Then
                        MessageBox.Show("This software isn't support this product version(" & Temp & ").", "Warning! - " & ProgramName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        GoTo zExit
                    End If
                    ' The version is stored before ReadModuleConfig runs, so the configuration
                    ' read can depend on it.
                    DataConfig.ModuleVersion = PosVersion
                    ReadModuleConfig()

                    RefreshControl(True, True)
                    DisplayConON(True)
                    ' A successful connect leaves the port open and returns here, skipping the
                    ' ClosePort call at zExit.
                    Exit Sub
                End If
                '----------------------------------------------
zExit:
                ClosePort()

            ElseIf ConnectButton.Text = "Disconnect" Then
                Try
                    If SerialPort1.IsOpen() Then
                        SerialPort1.Close()
                    End If
                Catch ex As Exception
                    ' When the error number is 57, a second Close is attempted; any other close
                    ' error is shown to the user.
                    If Err.Number = 57 Then
                        SerialPort1.Close()
                    Else
                        MessageBox.Show(ex.Message, "Error! Port Close - " & ProgramName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If
                End Try

                DisplayConON(False)
            End If
        Catch ex As Exception
            ' An unexpected failure during connect or disconnect first tries to close the port,
            ' then resets the display and reports the original exception in both a message box and
            ' the status strip.
            Try
                If SerialPort1.IsOpen() Then
                    SerialPort1.Close()
                End If
            Catch ex2 As Exception
                If Err.Number = 57 Then
                    SerialPort1.Close()
                Else
                    MessageBox.Show(ex2.Message, "Error! Port Close - " & ProgramName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            Finally
                DisplayConON(False)

                MessageBox.Show(ex.Message, "Error! - " & ProgramName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                ShowTssl(ex.Message)
            End Try
        Finally
            PnlBase.Enabled = True
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    Private Sub tsmiSetup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiSetup.Click
        frmConnect1.ShowDialog()
    End Sub

    Private Delegate Sub EventButton(ByVal sender As System.Object, ByVal e As System.EventArgs)

    ''' <summary>
    ''' Closes the port without raising errors. Failures go to the status strip instead of a message
    ''' box, so a rejected connect shows only its own warning.
    ''' </summary>
    Private Sub ClosePort()
        Try
            If SerialPort1.IsOpen() Then
                SerialPort1.Close()
            End If
        Catch ex As Exception
            ' When the error number is 57, one more guarded close is tried.
            If Err.Number = 57 Then
                Try
                    If SerialPort1.IsOpen() Then
                        SerialPort1.Close()
                    End If
                Catch ex3 As Exception
                    ShowTssl("Error! Sub ClosePort : " & ex3.Message)
                End Try
            Else
                ShowTssl("Error! Sub ClosePort : " & ex.Message)
            End If
        End Try
    End Sub
#End Region

    Private Sub tsmiCalAi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiCalAi.Click
        Dim frmCalAi As New frmAiCalibrate(data.Ai)

        ' When the calibration configuration differs from the module's, it must be written first.
        ' If the user declines or the write fails, the dialog is not opened, but the display is
        ' still refreshed and the form disposed.
        If data.Ai.IsSameAi(False) = False Then
            If MessageBox.Show("Config of Analog Input will be written to module before the calibration." & vbCrLf & _
            "Config : Point, Type, Max Input, Min Input, Max Scale, Min Scale, R Terminator, Span, Zero, Bias" & vbCrLf & vbCrLf & _
            "Do you want to continue?", "Question - " & ProgramName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                With data.Ai
                    ' After a successful write, UpdatePointOld and RefreshControl run before the
                    ' dialog opens, so it starts from the just-written configuration.
                    If .WrBeforeCal(.StartAddress) = True Then
                        .UpdatePointOld()
                        RefreshControl(False, True)
                        frmCalAi.ShowDialog()
                    Else
                        MessageBox.Show("Can't Calibrate because can't write config Analog Input.", ProgramName & " - Information", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                End With
            End If
        Else
            frmCalAi.ShowDialog()
        End If
        With data.Ai
            ' This runs on every path, so the display is refreshed whether calibration ran, was
            ' declined or failed to write.
            RefreshDisplay(True)
        End With
        frmCalAi.Dispose()
    End Sub

    Private Sub tsmiCalAo1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiCalAo1.Click
        Dim frmCalAo As New frmAoCalibrate(data.Ao1)

        ' Same sequence as analog-input calibration, applied to the first analog output.
        If data.Ao1.IsSameAo(False) = False Then
            If MessageBox.Show("Config of Analog Output will be written to module before the calibration." & vbCrLf & _
            "Config : Point, Type, Max Input, Min Input, Max Out, Min Out, BurnOut, Span, Zero, Bias" & vbCrLf & vbCrLf & _
            "Do you want to continue?", "Question - " & ProgramName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                With data.Ao1
                    If .WrBeforeCal(.StartAddress) = True Then
                        .UpdatePointOld()
                        RefreshControl(False, True)
                        frmCalAo.ShowDialog()
                    Else
                        MessageBox.Show("Can't Calibrate because can't write config Analog Output.", ProgramName & " - Information", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                End With
            End If
        Else
            frmCalAo.ShowDialog()
        End If
        With data.Ao1
            RefreshDisplay(True)
        End With
        frmCalAo.Dispose()
    End Sub

    Private Sub tsmiCalAo2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiCalAo2.Click
        Dim frmCalAo As New frmAoCalibrate(data.Ao2)

        ' Same sequence, applied to the second analog output; data.Ao2 supplies the address and
        ' configuration checks.
        If data.Ao2.IsSameAo(False) = False Then
            If MessageBox.Show("Config of Analog Output will be written to module before the calibration." & vbCrLf & _
            "Config : Point, Type, Max Input, Min Input, Max Out, Min Out, BurnOut, Span, Zero, Bias" & vbCrLf & vbCrLf & _
            "Do you want to continue?", "Question - " & ProgramName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                With data.Ao2
                    If .WrBeforeCal(.StartAddress) = True Then
                        .UpdatePointOld()
                        RefreshControl(False, True)
                        frmCalAo.ShowDialog()
                    Else
                        MessageBox.Show("Can't Calibrate because can't write config Analog Output.", ProgramName & " - Information", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                End With
            End If
        Else
            frmCalAo.ShowDialog()
        End If
        With data.Ao2
            RefreshDisplay(True)
        End With
        frmCalAo.Dispose()
    End Sub
End Class
