' Drives a serial link to a module and keeps its port settings in step with the form's controls.
' On load the form lists the machine's COM ports from the registry, reads port settings from an
' XML initial file into port, and copies port and data values into frmConnect1's controls and its
' own. On close it copies the controls back into port and writes the file. SendCommandCal frames a
' command for the connection type chosen in frmConnect1, writes it to SerialPort1, and busy-polls
' for a CR-terminated reply; Timer1's interval and the shared timeOutFlag set how long it waits.
' Status and errors reach ToolStripStatusLabel3 through ShowTssl, whose tmrClr later blanks the
' label, and each exchange is logged in txtRead.
Imports System.Threading
Imports System.IO.Ports
Imports System.Xml
Imports System.IO
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Frames strOut for the module, writes it with a trailing CR, then polls until a reply ending
    ''' in CR arrives or Timer1's interval passes with nothing received. strType "R" is a register
    ''' read, "W" a register write with checksum, and any other value sends strOut raw. intStation
    ''' -1 means port.StationNo. intTmOut -1 means the seconds in txtTMOut, 0 means do not wait,
    ''' and any other value is milliseconds. Returns the reply payload, or "" on any error.
    ''' </summary>
    Public Function SendCommandCal(ByVal strType As String, ByVal strOut As String, Optional ByVal intStation As Integer = -1, Optional ByVal intTmOut As Integer = -1) As String
        ' strBuf gathers every chunk read after the send. strcheck is reused for the drained
        ' input, the logged command, each chunk and finally the payload that is returned.
        Dim strBuf As String = ""
        Dim strcheck As String = ""

        ' strCR stays "" when the port is closed. Only the open-port branch sets it to CR, which
        ' both ends the sent frame and marks the end of a reply.
        Dim strCR As String = ""
        If SerialPort1.IsOpen Then

            strCR = vbCr
            ' Connection type index 0 always uses the fixed address FF. Index 1 puts the station
            ' number as two hex digits, e.g. station 10 gives "#0A". Any other index sends strOut
            ' with no framing.
            If frmConnect1.cmbTypCon.SelectedIndex = 0 Then
                If strType = "R" Then
                    strOut = "#FFRREG" & strOut
                ElseIf strType = "W" Then
                    ' For a write, the checksum covers only the caller's register data, not the
                    ' "#FFWREG" prefix.
                    strOut = "#FFWREG" & strOut & CheckSum(strOut)
                Else
                    ' Raw commands starting with "W" get a checksum over everything after their
                    ' first four characters. strOut must not be empty here, because Substring
                    ' would throw outside the Try and the exception would reach the caller.
                    If strOut.Substring(0, 1) = "W" Then
                        strOut = "#FF" & strOut & CheckSum(strOut.Substring(4))
                    Else
                        strOut = "#FF" & strOut
                    End If
                End If

            ElseIf frmConnect1.cmbTypCon.SelectedIndex = 1 Then
                ' An explicit intStation overrides port.StationNo. Hex gives no leading zero, so
                ' PadLeft turns 5 into "05".
                If intStation <> -1 Then
                    If strType = "R" Then
                        strOut = "#" & Hex(intStation).PadLeft(2, "0"c) & "RREG" & strOut
                    ElseIf strType = "W" Then
                        strOut = "#" & Hex(intStation).PadLeft(2, "0"c) & "WREG" & strOut & CheckSum(strOut)
                    Else
                        If strOut.Substring(0, 1) = "W" Then
                            strOut = "#" & Hex(intStation).PadLeft(2, "0"c) & strOut & CheckSum(strOut.Substring(4))
                        Else
                            strOut = "#" & Hex(intStation).PadLeft(2, "0"c) & strOut
                        End If
                    End If
                Else

                    ' With intStation -1 the saved station number is used, e.g. StationNo 1 with
                    ' type "R" gives "#01RREG" followed by strOut.
                    If strType = "R" Then
                        strOut = "#" & Hex(port.StationNo).PadLeft(2, "0"c) & "RREG" & strOut
                    ElseIf strType = "W" Then
                        strOut = "#" & Hex(port.StationNo).PadLeft(2, "0"c) & "WREG" & strOut & CheckSum(strOut)
                    Else
                        If strOut.Substring(0, 1) = "W" Then
                            strOut = "#" & Hex(port.StationNo).PadLeft(2, "0"c) & strOut & CheckSum(strOut.Substring(4))
                        Else
                            strOut = "#" & Hex(port.StationNo).PadLeft(2, "0"c) & strOut
                        End If
                    End If
                End If

            End If

            Try


                ' Reading before writing drains stale bytes, so a late reply to an earlier command
                ' is not taken as the answer to this one.
                strcheck = SerialPort1.ReadExisting()

                SerialPort1.Write(strOut & strCR)

                ' Only the status label text is shortened; the full frame is still written and
                ' logged. For frames longer than 100 characters the slice starts at index 1, so
                ' the leading "#" is left out.
                If strOut.Length > 100 Then
                    strcheck = strOut.Substring(1, 100)
                Else
                    strcheck = strOut
                End If

                txtRead.Text = txtRead.Text & vbCrLf & "(" & Format(Now(), "HH:mm:ss") & ")  << " & strOut
                ToolStripStatusLabel3.Text = "Send(" & strcheck & ") => "

                ' With -1 the seconds in txtTMOut become milliseconds, e.g. "1.5" gives 1500. With
                ' 0 the flag is set first, so the loop below reads nothing. Any other value is
                ' used as milliseconds directly. A non-numeric txtTMOut throws here and the
                ' general Catch returns "".
                If intTmOut = -1 Then
                    Timer1.Interval = Double.Parse(frmConnect1.txtTMOut.Text) * 1000
                    timeOutFlag = False
                    Timer1.Enabled = True

                ElseIf intTmOut = 0 Then
                    timeOutFlag = True
                    Timer1.Enabled = False
                Else
                    Timer1.Interval = intTmOut
                    timeOutFlag = False
                    Timer1.Enabled = True
                End If

                ' This loop lets no messages through (the calibration forms' reads must not run
                ' inside it), so Timer1 cannot tick here: its interval is timed by this clock.
                Dim silence As Stopwatch = Stopwatch.StartNew()
                ' Each pass takes whatever bytes have arrived. The loop ends on a chunk ending in
                ' CR, when the silence reaches Timer1.Interval, or when the flag is already set.
                Do Until timeOutFlag
                    strcheck = SerialPort1.ReadExisting()

                    strBuf = strBuf & strcheck
                    If strcheck = "" Then
                        ' The clock restarts on each chunk, so the timeout counts from the last
                        ' chunk received, not from the send.
                        Timer1.Enabled = True 'Start Timer1 while no data arrives
                        If silence.ElapsedMilliseconds >= Timer1.Interval Then timeOutFlag = True
                    Else
                        Timer1.Enabled = False 'Stop Timer1 Because Data is comein
                        silence.Restart()
                    End If

                    ' Only the latest chunk is tested, so a CR in the middle of a chunk does not
                    ' end the read.
                    If strcheck.EndsWith(strCR) Then Exit Do
                Loop

                Timer1.Enabled = False 'Stop Timer1 When Time is rise

                ' A timeout on a real wait raises error 5000, which the general Catch turns into a
                ' status message and a "" result.
                If timeOutFlag AndAlso intTmOut <> 0 Then
                    Err.Raise(5000, , "TimeOut Error")
                    ToolStripStatusLabel3.Text &= "Receive(Time Out or Not Response) "
                    Return strcheck
                End If
                ' Nor is there a reply to check: nothing was read, so the call returns "".
                If intTmOut = 0 Then Return ""

                ' strBuf ends in CR here, because the loop left on a CR chunk, so there is at
                ' least one character to remove before parsing.
                strBuf = strBuf.Substring(0, strBuf.Length - 1)

                If strType = "R" Then

                        ' A read reply must contain "REG>". The payload is everything after the
                        ' first ">", and its last two characters are the checksum tested by
                        ' TestCheckSum. For example, "1234" plus two checksum characters comes
                        ' back as "1234". A missing tag or a bad checksum raises an error that the
                        ' general Catch turns into "".
                        If strBuf.IndexOf("REG>", 0) = -1 Then
                            ToolStripStatusLabel3.Text &= "Receive(Data Incorrect) "
                            Err.Raise(5001, , "Data Incorrect")
                        Else
                            strcheck = strBuf.Substring(strBuf.IndexOf(">", 0) + 1)
                            If Not TestCheckSum(strcheck) Then
                                ToolStripStatusLabel3.Text &= "Receive(CheckSum Incorrect) "
                                Err.Raise(5002, , "Check Sum Fail")
                            Else
                                strcheck = strcheck.Substring(0, strcheck.Length - 2) 'Strip Check Sum
                            End If
                        End If

                ElseIf strType = "W" Then
                    ' A write counts as accepted only if the reply holds "REG>OK". Otherwise error
                    ' 5001 goes to the Catch and the call returns "".
                    If strBuf.IndexOf("REG>OK", 0) = -1 Then
                        ToolStripStatusLabel3.Text &= "Send(Data Incorrect) "
                        Err.Raise(5001, , "Data Incorrect")
                    End If
                    strcheck = strBuf.Substring(strBuf.IndexOf(">", 0) + 1)
                Else
                    ' Raw commands return the text after the first ">". With no ">", IndexOf gives
                    ' -1, so Substring(0) returns the whole reply.
                    strcheck = strBuf.Substring(strBuf.IndexOf(">", 0) + 1)
                End If

                ' The label shows at most the first 100 characters of the reply, followed by
                ' "...".
                If strBuf.Length < 100 Then
                    ToolStripStatusLabel3.Text &= "Recieve(" & strBuf & ") "

                Else
                    ToolStripStatusLabel3.Text &= "Recieve(" & strBuf.Substring(0, 100) & "...) "
                End If

            Catch ex As Exception When Err.Number = 57
                ShowTssl("Status Connection : Fail. Please Close Port and Open Port Again. Then Try Again.")
                Return ""
            Catch ex As Exception
                ShowTssl("Error! SendCommand : " & ex.Message)
                Return ""
            Finally
                ' Finally runs after success and after each caught error, so every exchange,
                ' failed ones included, logs whatever was received.
                Try
                    ' Ensure txtRead does not exceed 64K. Otherwise, an Out of Memory Error will
                    ' occur when txtRead buffer exceeds its maximum!

                    txtRead.AppendText(vbCrLf & "(" & Format(Now(), "HH:mm:ss") & ")  >> " & strBuf)
                    ' Example: a log of 70000 characters is cut to its last 32768 characters.
                    Dim intLen As Integer = Len(txtRead.Text)

                    If intLen > 65535 Then ' around 64K
                        ' Retain receive data to the last 32K
                        txtRead.Text = txtRead.Text.Substring(intLen - 32768)
                    End If
                Catch ex As Exception
                    ' If trimming itself fails, the log is emptied so that no exception escapes
                    ' the Finally.
                    txtRead.Text = ""
                End Try
            End Try
        Else
            ShowTssl("Device port not open")
        End If
        ' With the port closed this returns "", the initial strcheck. After a full exchange it is
        ' the parsed payload.
        Return strcheck
    End Function

    ''' <summary>
    ''' Turning tmrClr off and on restarts its countdown, so each new message stays up for a full
    ''' interval before tmrClr_Tick blanks it.
    ''' </summary>
    Public Sub ShowTssl(ByVal strDisplay As String)
        tmrClr.Enabled = False
        ToolStripStatusLabel3.Text = strDisplay
        tmrClr.Enabled = True
    End Sub

    ''' <summary>
    ''' Closes SerialPort1 if it is open, then reopens it using the port number and timeout from
    ''' frmConnect1 and the remaining settings from portData. Returns False and shows the message
    ''' on any failure.
    ''' </summary>
    Public Function OpenPortToScanComm(ByVal intBaudRate As Integer, ByVal portData As PortConfig) As Boolean

        ' The port number comes from cmbComm, not from portData. Comm and TMOut are written into
        ' portData before the port is reconfigured.
        Try

            Try
                ' If Close throws, the second Close runs outside this inner Try, so any further
                ' exception reaches the outer Catch and the call returns False.
                If SerialPort1.IsOpen Then SerialPort1.Close()
            Catch ex As Exception
                SerialPort1.Close()
            End Try


            portData.Comm = Byte.Parse(frmConnect1.cmbComm.Text)

            SerialPort1.PortName = "COM" & portData.Comm.ToString
            portData.TMOut = frmConnect1.txtTMOut.Text
            ' Example: TMOut 2 gives 2000 ms. ToUInt16 throws for more than 65535 ms, and that
            ' exception is caught below.
            Timer1.Interval = Convert.ToUInt16(Convert.ToInt32(portData.TMOut * 1000))

            SerialPort1.BaudRate = intBaudRate
            ' DataBit is an index into cmbDataBit's items, and the item at that index supplies the
            ' number of data bits.
            SerialPort1.DataBits = frmConnect1.cmbDataBit.Items(portData.DataBit)
            ' The parity index is cast directly to the Parity enum, so the combo order must follow
            ' None, Odd, Even, Mark, Space.
            SerialPort1.Parity = portData.Parity
            ' Stop-bit indexes start at 0 while StopBits.One is 1, so index 0 becomes One and
            ' index 1 becomes Two.
            SerialPort1.StopBits = portData.StopBit + 1
            SerialPort1.Handshake = Handshake.None
            SerialPort1.RtsEnable = True

            SerialPort1.Open()
            Return True
        Catch ex As Exception
            ShowTssl("Error! Func OpenPort : " & ex.Message)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Copies the controls into port first, so the port opens with the current choices. The saved
    ''' baud index is turned into a rate through cmbBaudRate's items. It then sends "X" through
    ''' SendCommand with a 200 ms wait and treats an exact "OK" reply as connected. Any other reply
    ''' closes the port again.
    ''' </summary>
    Private Function ScanBaudRateManual() As Boolean

        Dim retVal As String
        Dim SndStr As String = "X"

        If Not SaveInitialControl() Then
            ShowTssl("Error! Func ScanBaudRateManual : SaveInitialControl() = False")
            Return False
        End If

        If Not OpenPortToScanComm(frmConnect1.cmbBaudRate.Items(port.BaudRate), port) Then
            ShowTssl("Can't Open port")
            Return False
        End If

        retVal = SendCommand("", SndStr, -1, 200)


        If retVal = "OK" Then
            ShowTssl("Connect Module Successful.")
            Return True
        Else
            Try
                If SerialPort1.IsOpen Then SerialPort1.Close()
            Catch ex As Exception
                If SerialPort1.IsOpen Then SerialPort1.Close()
            End Try
            ShowTssl("Can't Connect Module. Module not Response")
            Return False
        End If

    End Function

    ''' <summary>
    ''' Copies port into frmConnect1's controls. cmbComm is left with no selection when Comm is 0 or
    ''' ComparePort returns 0; otherwise the item is chosen by its text, so the list must already be
    ''' filled.
    ''' </summary>
    Public Sub RefreshInitialControl()
        frmConnect1.cmbStation.Text = port.StationNo.ToString
        frmConnect1.cmbTypCon.SelectedIndex = port.TypCon
        frmConnect1.cmbBaudRate.SelectedIndex = port.BaudRate
        frmConnect1.cmbDataBit.SelectedIndex = port.DataBit
        frmConnect1.cmbParity.SelectedIndex = port.Parity
        frmConnect1.cmbStopBit.SelectedIndex = port.StopBit
        frmConnect1.txtTMOut.Text = Convert.ToString(port.TMOut)
        If port.Comm = 0 OrElse ComparePort(port.Comm) = 0 Then
            frmConnect1.cmbComm.SelectedIndex = -1
        Else
            frmConnect1.cmbComm.SelectedItem = port.Comm.ToString
        End If
    End Sub

    ''' <summary>
    ''' Fills the editable fields from data.Ai, Ao1, Ao2 and PortConfig, and always resets
    ''' txtAiValue. Only when RefreshMoni is set does it fill the display fields, from the module
    ''' data if RdMonSucess is True and with "-" otherwise. It returns False and shows the message
    ''' if any assignment throws, for example an index out of a combo's range.
    ''' </summary>
    Public Function RefreshControl(ByVal RdMonSucess As Boolean, Optional ByVal RefreshMoni As Boolean = True) As Boolean
        Try

            With data.Ai
                cmbAiType.SelectedIndex = data.Ai.TypeMode
                txtAiName.Text = data.Ai.Name
                txtAiUnit.Text = data.Ai.Unit
                txtAiMaxIn.Text = .MaxInStr
                txtAiMinIn.Text = .MinInStr
                txtAiMaxScal.Text = .MaxScalStr
                txtAiMinScal.Text = .MinScalStr
                .RefreshAllNud()
            End With


            With data.Ao1
                cmbAo1Type.SelectedIndex = .TypeMode
                txtAo1Name.Text = .Name
                txtAo1Unit.Text = .Unit
                .RefreshAllNud()
                txtAo1MaxOut.Text = .MaxOutStr
                txtAo1MinOut.Text = .MinOutStr
            End With


            With data.Ao2
                cmbAo2Type.SelectedIndex = .TypeMode
                txtAo2Name.Text = .Name
                txtAo2Unit.Text = .Unit
                .RefreshAllNud()
                txtAo2MaxOut.Text = .MaxOutStr
                txtAo2MinOut.Text = .MinOutStr
            End With

            With data.PortConfig
                cmbSetStation.SelectedIndex = .StationNo
                cmbSetBaudRate.SelectedIndex = .BaudRate
                cmbSetDataBit.SelectedIndex = .DataBit
                cmbSetParity.SelectedIndex = .Parity
                cmbSetStopBit.SelectedIndex = .StopBit
                cmbProtocol.SelectedIndex = .Protocol
            End With

            txtAiValue.Text = "-"

            If RefreshMoni Then


                If RdMonSucess Then

                    With data.AiModule

                        txtAiNameDsp.Text = .Name
                        txtAiTypeDsp.Text = .TypeStr
                        ' A channel that is OFF shows "-" for every value. For other types, the
                        ' resistance field is filled only for the two PT100 modes and RESISTANCE.
                        If .TypeMode = clsAiData.enmTypeMode.OFF Then
                            txtAiUnitDsp.Text = "-"
                            txtAiMaxInDsp.Text = "-"
                            txtAiMinInDsp.Text = "-"
                            txtAiMaxScalDsp.Text = "-"
                            txtAiMinScalDsp.Text = "-"
                            txtAiRterDsp.Text = "-"
                            lblAiUni.Text = ""

                        Else
                            txtAiUnitDsp.Text = .Unit
                            txtAiMaxInDsp.Text = .MaxInStr
                            txtAiMinInDsp.Text = .MinInStr
                            txtAiMaxScalDsp.Text = .MaxScalStr
                            txtAiMinScalDsp.Text = .MinScalStr

                            If .TypeMode = clsAiData.enmTypeMode.PT100_00 Or .TypeMode = clsAiData.enmTypeMode.PT100_01 Or .TypeMode = clsAiData.enmTypeMode.RESISTANCE Then
                                txtAiRterDsp.Text = .RterStr
                            Else
                                txtAiRterDsp.Text = "-"
                            End If

                            lblAiUni.Text = .Unit

                        End If
                    End With


                    With data.AoModule1
                        txtAo1NameDsp.Text = .Name
                        txtAo1TypeDsp.Text = .TypeStr

                        If .TypeMode = clsAoData.enmTypeMode.OFF Then
                            txtAo1UnitDsp.Text = "-"
                            txtAo1MaxInDsp.Text = "-"
                            txtAo1MinInDsp.Text = "-"
                            txtAo1MaxOutDsp.Text = "-"
                            txtAo1MinOutDsp.Text = "-"

                        Else
                            txtAo1UnitDsp.Text = .Unit
                            txtAo1MaxInDsp.Text = .MaxInStr
                            txtAo1MinInDsp.Text = .MinInStr
                            txtAo1MaxOutDsp.Text = .MaxOutStr
                            txtAo1MinOutDsp.Text = .MinOutStr

                        End If
                    End With

                    With data.AoModule2
                        txtAo2NameDsp.Text = .Name
                        txtAo2TypeDsp.Text = .TypeStr
                        If .TypeMode = clsAoData.enmTypeMode.OFF Then
                            txtAo2UnitDsp.Text = "-"
                            txtAo2MaxInDsp.Text = "-"
                            txtAo2MinInDsp.Text = "-"
                            txtAo2MaxOutDsp.Text = "-"
                            txtAo2MinOutDsp.Text = "-"

                        Else
                            txtAo2UnitDsp.Text = .Unit
                            txtAo2MaxInDsp.Text = .MaxInStr
                            txtAo2MinInDsp.Text = .MinInStr
                            txtAo2MaxOutDsp.Text = .MaxOutStr
                            txtAo2MinOutDsp.Text = .MinOutStr

                        End If
                    End With

                Else

                    txtAiNameDsp.Text = "-"
                    txtAiTypeDsp.Text = "-"
                    txtAiUnitDsp.Text = "-"
                    txtAiMaxInDsp.Text = "-"
                    txtAiMinInDsp.Text = "-"
                    txtAiMaxScalDsp.Text = "-"
                    txtAiMinScalDsp.Text = "-"
                    txtAiRterDsp.Text = "-"
                    lblAiUni.Text = ""

                    txtAo1NameDsp.Text = "-"
                    txtAo1TypeDsp.Text = "-"
                    txtAo1UnitDsp.Text = "-"
                    txtAo1MaxInDsp.Text = "-"
                    txtAo1MinInDsp.Text = "-"
                    txtAo1MaxOutDsp.Text = "-"
                    txtAo1MinOutDsp.Text = "-"

                    txtAo2NameDsp.Text = "-"
                    txtAo2TypeDsp.Text = "-"
                    txtAo2UnitDsp.Text = "-"
                    txtAo2MaxInDsp.Text = "-"
                    txtAo2MinInDsp.Text = "-"
                    txtAo2MaxOutDsp.Text = "-"
                    txtAo2MinOutDsp.Text = "-"

                End If

            End If
            Return True
        Catch ex As Exception
            ShowTssl("Error! Func RefreshControl : " & ex.Message)
            Return False
        End Try
    End Function


    ''' <summary>
    ''' Disabling itself makes tmrClr fire once per ShowTssl call.
    ''' </summary>
    Private Sub tmrClr_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrClr.Tick
        ToolStripStatusLabel3.Text = ""
        tmrClr.Enabled = False
    End Sub

    ''' <summary>
    ''' The Finally saves the controls and the initial file even when closing the port fails.
    ''' </summary>
    Private Sub frmMain_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            If SerialPort1.IsOpen Then SerialPort1.Close()
        Catch ex As Exception When Err.Number = 57

            Try
                If SerialPort1.IsOpen Then SerialPort1.Close()
            Catch ex1 As Exception
                ShowTssl("Error! Sub frmMain_FormClosing : " & ex1.Message)
            End Try

        Catch ex As Exception
            ShowTssl("Error! Sub frmMain_FormClosing : " & ex.Message)
        Finally

            SaveInitialControl()
            SaveInitialFile()

        End Try

    End Sub


    ''' <summary>
    ''' showCmbComm runs before RefreshInitialControl, because selecting a port by its text needs
    ''' the list filled. OpenInitialFile runs before it so the controls show the file's values. If
    ''' the file is missing or rejected, port keeps its existing values.
    ''' </summary>
    Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = ProgramName
        ToolStripStatusLabel3.Text = ""
        showCmbComm()
        OpenInitialFile()
        RefreshInitialControl()
        RefreshControl(False)
        RefreshDisplay(False)
        RefreshCOMPort()

    End Sub
    Private Sub showCmbComm()
        Try
            Dim coll As New Collection
            Dim strKeyName As String
            Dim blnCheck As Boolean
            Dim objReg As Microsoft.Win32.RegistryKey
            objReg = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("HARDWARE\\DEVICEMAP\\SERIALCOMM")

            For Each strKeyName In objReg.GetValueNames()
                ' Values named with "\Device\USBSER" are skipped.
                If Not strKeyName.Contains("\Device\USBSER") Then
                    blnCheck = False

                    For Each strCheck As String In coll
                        ' Registry data such as "COM3" is compared without its first three
                        ' characters, so two entries for the same port number are added only once.
                        If String.Compare(objReg.GetValue(strCheck).ToString.Substring(3), objReg.GetValue(strKeyName).ToString.Substring(3)) = 0 Then
                            blnCheck = True
                            Exit For
                        End If
                    Next

                    If Not blnCheck Then
                        coll.Add(strKeyName)
                    End If
                End If
            Next

            frmConnect1.cmbComm.Items.Clear()
            For Each strCheck As String In coll
                ' The list holds bare numbers such as "3"; OpenPortToScanComm adds the "COM"
                ' prefix back. If the key cannot be opened, objReg is Nothing and the Catch
                ' reports the error.
                frmConnect1.cmbComm.Items.Add(objReg.GetValue(strCheck).ToString.Substring(3))
            Next
            objReg.Close()
        Catch ex As Exception
            ShowTssl("Error! Sub showCmbComm : " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' A tick only sets the shared flag that SendCommandCal's loop tests.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        timeOutFlag = True
    End Sub

    Private Sub btnSend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSend.Click
        SendCommand("", txtSend.Text, -1, -1)
    End Sub

    ''' <summary>
    ''' KeyPress fires before KeyUp, so Enter sends the text here before txtSend_KeyUp clears it.
    ''' Both handlers act only while the button reads "Disconnect".
    ''' </summary>
    Private Sub txtSend_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSend.KeyPress
        Dim KeyAscii As Integer = Asc(e.KeyChar)
        Select Case KeyAscii
            Case Keys.Enter
                If ConnectButton.Text = "Connect" Then Exit Sub

                If ConnectButton.Text = "Disconnect" Then
                    btnSend_Click(Nothing, Nothing)

                End If
        End Select
    End Sub

    Private Sub txtSend_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSend.KeyUp
        Select Case e.KeyCode
            Case Keys.Enter
                If ConnectButton.Text = "Connect" Then Exit Sub

                If ConnectButton.Text = "Disconnect" Then
                    txtSend.Clear()
                End If
        End Select
    End Sub
    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        txtRead.Text = ""
    End Sub


    ''' <summary>
    ''' Station and Comm are updated only when their text is numeric, so a blank entry keeps the old
    ''' value. If any conversion throws, the Catch returns False and the later fields keep their old
    ''' values.
    ''' </summary>
    Private Function SaveInitialControl() As Boolean
        Try
            If IsNumeric(frmConnect1.cmbStation.Text) Then port.StationNo = CByte(Integer.Parse(frmConnect1.cmbStation.Text))
            port.TypCon = frmConnect1.cmbTypCon.SelectedIndex
            port.TMOut = frmConnect1.txtTMOut.Text

            If IsNumeric(frmConnect1.cmbComm.Text) Then port.Comm = Byte.Parse(frmConnect1.cmbComm.Text)
            port.BaudRate = frmConnect1.cmbBaudRate.SelectedIndex
            port.DataBit = frmConnect1.cmbDataBit.SelectedIndex
            port.Parity = frmConnect1.cmbParity.SelectedIndex
            port.StopBit = frmConnect1.cmbStopBit.SelectedIndex
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' The root tag, Model and FileType are all checked before any field is read. Fields are parsed
    ''' into a fresh loadPort and copied to port only at the end, so a missing or bad tag leaves
    ''' port unchanged and returns False.
    ''' </summary>
    Private Function OpenInitialFile() As Boolean
        Dim strVal As String
        Dim loadPort As New PortConfig

        ' The initial file is looked for in the application's folder.
        PathInitialFile = GetAppPath() & "\" & InitialFileName

        Try
            If Not My.Computer.FileSystem.FileExists(PathInitialFile) Then
                Return False

            End If

            Dim loadData As XmlDocument
            loadData = LoadFileXML(PathInitialFile)

            If loadData Is Nothing Then
                Return False
            End If

            If Not IsAvaliableTag(loadData, "ZALDEDOR") Then
                ShowTssl("This file isn't Zaldedor File.")
                Return False
            End If


            strVal = ""
            strVal = ReadTag(loadData, "ZALDEDOR", "Common", "Model")
            If Not DataConfig.Model = strVal Then
                ShowTssl("This file isn't compatible with " & DataConfig.Model & ".")
                Return False
            End If

            strVal = ReadTag(loadData, "ZALDEDOR", "Common", "FileType")
            If Not strVal = "InitialFile" Then
                ShowTssl("This file isn't InitialFile.")
                Return False
            End If



            With loadPort
                Dim arrKeyName() As String = {"ZALDEDOR", "PortCFG", "TypCon"}

                .TypCon = Integer.Parse(ReadTag(loadData, arrKeyName))
                ' EditArr swaps element 2 of the tag path, so every field is read from under
                ' ZALDEDOR/PortCFG.
                .Comm = Byte.Parse(ReadTag(loadData, EditArr(arrKeyName, 2, "Comm")))
                .TMOut = Double.Parse(ReadTag(loadData, EditArr(arrKeyName, 2, "TMOut")))
                .StationNo = Byte.Parse(ReadTag(loadData, EditArr(arrKeyName, 2, "StationNo")))

                .BaudRate = CType(Integer.Parse(ReadTag(loadData, EditArr(arrKeyName, 2, "BaudRate"))), PortConfig.enmBaudRate)
                .DataBit = CType(Integer.Parse(ReadTag(loadData, EditArr(arrKeyName, 2, "DataBit"))), PortConfig.enmDataLength)
                .Parity = CType(Integer.Parse(ReadTag(loadData, EditArr(arrKeyName, 2, "Parity"))), PortConfig.enmParity)
                .StopBit = CType(Integer.Parse(ReadTag(loadData, EditArr(arrKeyName, 2, "StopBit"))), PortConfig.enmStopBit)

                .Protocol = CType(Integer.Parse(ReadTag(loadData, EditArr(arrKeyName, 2, "Protocol"))), PortConfig.enmProtocol)

            End With

            ' Only after every field has parsed does the loaded configuration replace port.
            port = loadPort
            ShowTssl("Successful Load File Complete")
            Return True

        Catch ex As Exception
            ShowTssl("Error! Func OpenFile : " & ex.ToString)
            Return False

        End Try
    End Function

    ''' <summary>
    ''' Copies the module-setting combos into data.PortConfig. Comm comes from port rather than a
    ''' control, and StationNo is the combo's index itself. It returns False and shows the message
    ''' if a conversion throws.
    ''' </summary>
    Private Function SaveFrmControl() As Boolean
        Try
            data.PortConfig.BaudRate = cmbSetBaudRate.SelectedIndex
            data.PortConfig.DataBit = cmbSetDataBit.SelectedIndex
            data.PortConfig.Parity = cmbSetParity.SelectedIndex
            data.PortConfig.StopBit = cmbSetStopBit.SelectedIndex
            data.PortConfig.Comm = port.Comm
            data.PortConfig.TMOut = frmConnect1.txtTMOut.Text
            data.PortConfig.StationNo = cmbSetStation.SelectedIndex
            data.PortConfig.TypCon = frmConnect1.cmbTypCon.SelectedIndex
            data.PortConfig.Protocol = cmbProtocol.SelectedIndex
            Return True
        Catch ex As Exception
            ShowTssl("Error! func SaveFrmControl : " & ex.Message)
            Return False
        End Try
    End Function

End Class
