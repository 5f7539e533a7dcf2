' Handles the serial link between the main form and the module: it finds the module's USB serial
' port in the registry, opens it, and then frames commands, sends them and checks the replies. The
' constructor runs first; the "/u=" argument makes it start an uninstall and exit before any form
' setup. A normal session calls RefreshCOMPort to fill the port list, then OpenUSBPort, which uses
' ReadPort for "Auto Select" and proves the link with a SendCommand handshake. After that, every
' exchange goes through SendCommand, which shares SerialPort1, Timer1, timeOutFlag and the txtRead
' log. DisplayConON switches the controls between the connected and disconnected states.
Imports System.Threading
Imports System.IO.Ports
Imports System.Xml
Imports Microsoft.Win32
Imports System.Runtime.InteropServices

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    Public Shared ProgramName As String = "Zaldedor SC22 Utility"

    Public Sub New()

        Dim str As String
        ' A "/u=<guid>" argument, matched in any letter case, passes the GUID to msiexec.exe "/x"
        ' in the system folder. It then closes the form and ends the process, so the designer
        ' setup below never runs.
        For Each str In System.Environment.GetCommandLineArgs()
            If str.Split("=")(0).ToLower = "/u" Then
                Dim strGuid As String = str.Split("=")(1)
                Dim fullPath As String = Environment.GetFolderPath(Environment.SpecialFolder.System)
                Dim p As ProcessStartInfo = New ProcessStartInfo(fullPath & "\msiexec.exe", "/x " & strGuid)
                Process.Start(p)
                Me.Close()
                Application.Exit()
                End
            End If
        Next str

        '// This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Groups the four analog output unit labels so other code can index them as one array.
        Me.lblUnits = New System.Windows.Forms.Label() {Me.lblAo1MaxUnit, Me.lblAo1MinUnit, Me.lblAo2MaxUnit, Me.lblAo2MinUnit}
        Dim i As Byte
        ' Fills the station list with 0 through 254, so an item's index equals its station number.
        For i = 0 To 254
            cmbSetStation.Items.Add(i.ToString)
        Next

        ' Binds each data block to its numeric up-down controls before SetDefault runs, so the
        ' defaults have controls to land in.
        data.Ai.DefineNud(Me.nudAiPoint)
        With data
            .Ao1.DefineNud(Me.nudAo1Point, Me.nudAo1MaxIn, Me.nudAo1MinIn, Me.nudAo1Burn)
            .Ao2.DefineNud(Me.nudAo2Point, Me.nudAo2MaxIn, Me.nudAo2MinIn, Me.nudAo2Burn)
            .Ai.SetDefault()
            .Ao1.SetDefault()
            .Ao2.SetDefault()
        End With

    End Sub

    ''' <summary>
    ''' Returns the folder that holds the running assembly, not the current working directory.
    ''' </summary>
    Public Shared Function GetAppPath() As String
        Return System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly.Location)
    End Function
    ''' <summary>
    ''' Serial settings and station number that OpenUSBPort fills and SendCommand reads when it
    ''' frames a command.
    ''' </summary>
    Private port As New PortConfig
    Friend data As New DataConfig
    Private InitialFileName As String = "Initial.xml"
    Private InitialFileHelp As String = "SC22 Utility.pdf"
    Private PathInitialFile As String = ""
    Private frmConnect1 As New frmConnect
    Private frmAbout1 As New frmAbout
    Private intTmrDispDelayNow As Integer = -1

    ''' <summary>
    ''' Returns either a port name such as "COM4" or one of three sentinel strings: "Module can't
    ''' available", "Abort by User" or "Can't Open Port". OpenUSBPort tests for exactly these
    ''' strings, so any change to them must be made in both places.
    ''' </summary>
    Public Function ReadPort() As String
        Try
            Dim frmSelectUSB1 As New frmSelectUSB
            'Read From Registry
            Dim colKeyMatch As New Collection '//Key1 + Start of VID or PID
            Dim colPortMatch As New Collection '//Port number in key2
            Dim rKey1, rKey2 As Microsoft.Win32.RegistryKey

            rKey1 = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(port.UsbCfg.key1)
            Dim intPos As Integer
            Dim subKey As String
            ' Keeps only device subkeys whose text before the first '-' equals DataConfig.Model.
            ' Names without a '-' are skipped.
            For Each subKey In rKey1.GetSubKeyNames()
                intPos = subKey.IndexOf("-"c)
                If intPos <> -1 Then
                    If subKey.Substring(0, intPos) = DataConfig.Model Then
                        colKeyMatch.Add(subKey)
                    End If
                End If
            Next

            rKey2 = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("HARDWARE\\DEVICEMAP\\SERIALCOMM")
            ' With no SERIALCOMM key there are no live serial ports, so no module can be matched.
            If rKey2 Is Nothing Then Return "Module can't available"
            Dim subKey2 As String
            For Each subKey2 In rKey2.GetValueNames
                ' Only USB serial driver entries are kept. Their values hold the COM names that
                ' the device's PortName is compared with.
                If subKey2.Contains("\Device\USBSER") Then
                    colPortMatch.Add(subKey2)
                End If
            Next
            Dim i, j As String
            ' A device counts as available only if its "Device Parameters\PortName" equals a live
            ' SERIALCOMM value. A subkey that fails to open or has no PortName raises an error
            ' that is swallowed, so it is simply skipped. A device that matches two SERIALCOMM
            ' values is added twice.
            For Each i In colKeyMatch
                Try
                    Dim rKeyUsb As RegistryKey
                    rKeyUsb = rKey1.OpenSubKey(i)
                    rKeyUsb = rKeyUsb.OpenSubKey("Device Parameters")
                    Dim port As String
                    port = rKeyUsb.GetValue("PortName").ToString
                    For Each j In colPortMatch
                        If port = rKey2.GetValue(j).ToString Then
                            frmSelectUSB1.colUsbAvailable.Add(i)
                        End If
                    Next
                    Continue For
                Catch ex As Exception
                End Try
            Next
            If frmSelectUSB1.colUsbAvailable.Count = 0 Then Return "Module can't available"

            Dim result As String
            ' With more than one candidate the user chooses in frmSelectUSB. Cancelling yields
            ' "Abort by User".
            If frmSelectUSB1.colUsbAvailable.Count > 1 Then
                If frmSelectUSB1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    result = frmSelectUSB1.portName
                Else
                    result = "Abort by User"
                End If
                frmSelectUSB1.Close()
                frmSelectUSB1.Dispose()
            Else
                Dim rKeyUsb As RegistryKey
                ' VB Collection indexes start at 1, so Item(1) is the single match, and its
                ' PortName is read again to give the result.
                rKeyUsb = rKey1.OpenSubKey(frmSelectUSB1.colUsbAvailable.Item(1))
                rKeyUsb = rKeyUsb.OpenSubKey("Device Parameters")
                result = rKeyUsb.GetValue("PortName").ToString
            End If
            rKey1.Close()
            rKey2.Close()
            Return result
        Catch ex As Exception
            ShowTssl("Error can't scan CommPort : " & ex.Message)
            Return "Can't Open Port"
        End Try
    End Function

    ''' <summary>
    ''' Returns CommPort when "COM" plus that number is one of the live SERIALCOMM values, and 0
    ''' otherwise or on error. For example, 5 gives "COM5", so if COM5 exists the result is 5. Port
    ''' number 0 can't be told apart from "not found".
    ''' </summary>
    Public Function ComparePort(ByVal CommPort As Byte) As Byte
        Dim comm As String
        Dim rKey1 As Microsoft.Win32.RegistryKey
        Dim result As Byte = 0
        Try
            comm = "COM" & CommPort.ToString
            Dim colPortMatch As New Collection '//Port number in key2
            rKey1 = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("HARDWARE\\DEVICEMAP\\SERIALCOMM")
            Dim subKey2 As String
            For Each subKey2 In rKey1.GetValueNames
                colPortMatch.Add(subKey2)
            Next
            Dim j As String
            For Each j In colPortMatch
                If comm = rKey1.GetValue(j).ToString Then
                    result = CommPort
                    Exit For
                End If
            Next
            rKey1.Close()
            Return result
        Catch ex As Exception
            ShowTssl("Error! Func ComparePort : " & ex.Message)
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' The disconnected branch also re-enables MenuBar and tspTool, which the connected branch
    ''' leaves as they are.
    ''' </summary>
    Public Sub DisplayConON(ByVal bolStatus As Boolean)
        If bolStatus Then
            ConnectButton.Text = "Disconnect"
            tsmiCommunication.Enabled = False
            btnMonRead.Enabled = True
            btnSend.Enabled = True
            txtSend.Enabled = True
            tsmiRead.Enabled = True
            tsmiWrite.Enabled = True
            ConnectButton.Image = My.Resources.PngCon()
            frmAbout1.lblProductver.Enabled = True
            frmAbout1.lblSerialNum.Enabled = True
            tsbWrite.Enabled = True
            tsbRead.Enabled = True
            tsbReboot.Enabled = True
            tsmiReboot.Enabled = True
            tsmiCal.Enabled = True
        ElseIf bolStatus = False Then
            ConnectButton.Text = "Connect"
            tsmiRead.Enabled = False
            tsmiWrite.Enabled = False
            ConnectButton.Image = My.Resources.PngDiscon()
            frmAbout1.lblProductver.Enabled = False
            frmAbout1.lblSerialNum.Enabled = False
            btnSend.Enabled = False
            btnMonRead.Enabled = False
            MenuBar.Enabled = True
            tspTool.Enabled = True
            tsmiCommunication.Enabled = True
            tsbWrite.Enabled = False
            tsbRead.Enabled = False
            tsbReboot.Enabled = False
            tsmiReboot.Enabled = False
            tsmiCal.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Every repaint of the calibration menu item moves focus to tabMain.
    ''' </summary>
    Private Sub tsmiCal_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles tsmiCal.Paint
        tabMain.Focus()
    End Sub

    ''' <summary>
    ''' "Auto Select" is added before the registry check, so it stays in the list even when no
    ''' serial ports exist. Items are appended without clearing the list first.
    ''' </summary>
    Public Sub RefreshCOMPort()
        tspCmbPort.Items.Add("Auto Select")
        Dim colPortMatch As New Collection '//Port number in key2
        Dim rKey2 As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("HARDWARE\\DEVICEMAP\\SERIALCOMM")
        If rKey2 Is Nothing Then Exit Sub

        Dim subKey2 As String
        For Each subKey2 In rKey2.GetValueNames
            If subKey2.Contains("\Device\USBSER") Then
                tspCmbPort.Items.Add(rKey2.GetValue(subKey2).ToString)
            End If
        Next
        rKey2.Close()
        ' Index 0 is "Auto Select", so automatic detection is the default choice.
        If Not tspCmbPort.Items.Count = 0 Then tspCmbPort.SelectedIndex = 0
    End Sub

    Private Function OpenUSBPort() As Boolean
        Try
            Dim CommScan, strRes As String
            ' Auto mode takes its port name from ReadPort. Any of ReadPort's three sentinel
            ' strings stops the connection here.
            If tspCmbPort.Text = "Auto Select" Then
                CommScan = ReadPort()
                If CommScan = "Module can't available" Or CommScan = "Can't Open Port" Or CommScan = "Abort by User" Then
                    ShowTssl("Can't Open Port  (" & CommScan & ")")
                    Return False
                End If
                strRes = CommScan

            Else
                SerialPort1.PortName = tspCmbPort.Text
                strRes = tspCmbPort.Text
            End If
            ' Line settings are always fixed at 115200 baud, 8 data bits, no parity and 1 stop
            ' bit, whatever frmConnect1 shows.
            port.BaudRate = PortConfig.enmBaudRate._115200
            port.DataBit = PortConfig.enmDataLength._8_Bits
            port.Parity = PortConfig.enmParity.None
            port.StopBit = PortConfig.enmStopBit._1_Bits
            ' Takes the digits after "COM", so "COM12" gives 12. A name without a number there
            ' throws and falls to the outer Catch.
            port.Comm = Byte.Parse(strRes.Substring(3))
            port.TMOut = frmConnect1.txtTMOut.Text
            port.TypCon = frmConnect1.cmbTypCon.SelectedIndex
            SerialPort1.PortName = strRes
            ' The enum value is used as an index into the frmConnect1 combo lists, so the actual
            ' baud rate and data bits depend on the order of those lists.
            SerialPort1.BaudRate = frmConnect1.cmbBaudRate.Items.Item(port.BaudRate)
            SerialPort1.DataBits = frmConnect1.cmbDataBit.Items.Item(port.DataBit)
            SerialPort1.Parity = port.Parity
            ' The stored stop-bit enum is shifted up by one to get the StopBits value.
            SerialPort1.StopBits = port.StopBit + 1
            SerialPort1.RtsEnable = True
            Try
                If SerialPort1.IsOpen = False Then
                    SerialPort1.Open()
                End If
            Catch ex As Exception
                ShowTssl("Can't Open Port.")
                Return False
            End Try
            ' Handshake: sends "X" framed as a plain command with a 200 ms timeout. The link
            ' counts as up only if the text after '>' in the reply is "OK"; otherwise the port is
            ' closed again.
            strRes = SendCommand("", "X", intTmOut:=200)
            If strRes = "OK" Then
                ShowTssl("Connect Module Successful.")
                Return True
            Else
                Try
                    If SerialPort1.IsOpen Then SerialPort1.Close()
                Catch ex As Exception
                    If SerialPort1.IsOpen Then SerialPort1.Close()
                End Try
                ShowTssl("Can't Connect Module.")
                Return False
            End If
        Catch ex As Exception
            MessageBox.Show("Error! Func OpenUSBPort : " & ex.Message, "Error! - " & ProgramName, MessageBoxButtons.OK)
            ShowTssl("Error! Function OpenPort." & ex.Message)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Two's-complement checksum over hex byte pairs, returned as two hex digits. An odd-length
    ''' input gets a leading "0". Example: "0102" sums 1 and 2 to 3, Not 3 + 1 = -3, and the low 8
    ''' bits of its binary form are 11111101, giving "FD". Empty input returns "00".
    ''' </summary>
    Public Function CheckSum(ByVal strInput As String) As String
        Dim intData As Integer
        Dim intSum As Integer = 0
        Dim res As String
        Dim cnt As Integer
        Dim i As Integer
        If strInput.Length Mod 2 = 1 Then strInput = "0" & strInput
        cnt = strInput.Length / 2
        For i = 1 To cnt
            intData = Convert.ToInt32(strInput.Substring((i - 1) * 2, 2), 16)
            intSum = intData + intSum
        Next
        intData = (Not intSum) + 1
        res = Convert.ToString(intData, 2).PadLeft(8, "0"c)
        ' Convert.ToString on a negative value gives 32 binary digits, so keeping the last 8
        ' reduces the sum modulo 256.
        intData = Convert.ToByte(res.Substring(res.Length - 8), 2)
        Return Hex(intData).PadLeft(2, "0")
    End Function

    ''' <summary>
    ''' strType "R" builds "#" + station + "RREG" + strOut. "W" also appends clsFunc.CheckSum of
    ''' strOut. Any other type sends strOut raw, and if it starts with "W" a checksum over
    ''' everything after its first four characters is appended. Returns the reply payload, or "" on
    ''' error, timeout, intTmOut 0 or a closed port.
    ''' </summary>
    Public Function SendCommand(ByVal strType As String, ByVal strOut As String, Optional ByVal intStation As Integer = -1, Optional ByVal intTmOut As Integer = -1) As String
        Dim strIn As String = ""
        Dim strTmp As String = ""
        Dim strLastChar As String = ""
        If SerialPort1.IsOpen Then
            strLastChar = vbCr
            ' Connection type 0 always addresses station "FF". Type 1 uses intStation when given,
            ' otherwise port.StationNo, as two uppercase hex digits, so station 10 gives
            ' "#0ARREG...". Any other type index sends strOut unframed.
            If frmConnect1.cmbTypCon.SelectedIndex = 0 Then
                If strType = "R" Then
                    strOut = "#" & "FF" & "RREG" & strOut
                ElseIf strType = "W" Then
                    strOut = "#" & "FF" & "WREG" & strOut & clsFunc.CheckSum(strOut)
                Else
                    If strOut.Substring(0, 1) = "W" Then
                        strOut = "#" & "FF" & strOut & clsFunc.CheckSum(strOut.Substring(4))
                    Else
                        strOut = "#" & "FF" & strOut
                    End If
                End If
            ElseIf frmConnect1.cmbTypCon.SelectedIndex = 1 Then
                If intStation <> -1 Then
                    If strType = "R" Then
                        strOut = "#" & Hex(intStation).PadLeft(2, "0") & "RREG" & strOut
                    ElseIf strType = "W" Then
                        strOut = "#" & Hex(intStation).PadLeft(2, "0") & "WREG" & strOut & clsFunc.CheckSum(strOut)
                    Else
                        If strOut.Substring(0, 1) = "W" Then
                            strOut = "#" & Hex(intStation).PadLeft(2, "0") & strOut & clsFunc.CheckSum(strOut.Substring(4))
                        Else
                            strOut = "#" & Hex(intStation).PadLeft(2, "0") & strOut
                        End If
                    End If
                Else
                    If strType = "R" Then
                        strOut = "#" & Hex(port.StationNo).PadLeft(2, "0") & "RREG" & strOut
                    ElseIf strType = "W" Then
                        strOut = "#" & Hex(port.StationNo).PadLeft(2, "0") & "WREG" & strOut & clsFunc.CheckSum(strOut)
                    Else
                        If strOut.Substring(0, 1) = "W" Then
                            strOut = "#" & Hex(port.StationNo).PadLeft(2, "0") & strOut & clsFunc.CheckSum(strOut.Substring(4))
                        Else
                            strOut = "#" & Hex(port.StationNo).PadLeft(2, "0") & strOut
                        End If
                    End If
                End If
            End If

            Try

                ' Reads and discards whatever is already waiting, so old bytes aren't taken as
                ' part of this reply.
                strTmp = SerialPort1.ReadExisting
                SerialPort1.Write(strOut & strLastChar)

                ' The status bar copy is cut to 100 characters, starting after the leading '#'.
                If strOut.Length > 100 Then
                    strTmp = strOut.Substring(1, 100)
                Else
                    strTmp = strOut
                End If
                txtRead.Text = txtRead.Text & vbNewLine & "(" & Format(Now, "HH:mm:ss") & ")  << " & strOut
                ToolStripStatusLabel3.Text = "Send(" & strTmp & ") => "

                ' intTmOut -1 uses txtTMOut seconds times 1000 as milliseconds. 0 sets timeOutFlag
                ' first, so the read loop is skipped and nothing is read. Any other value is a
                ' timeout in milliseconds.
                If intTmOut = -1 Then 'Not define Time out then Use default timout
                    Timer1.Interval = (Double.Parse(frmConnect1.txtTMOut.Text) * 1000)
                    timeOutFlag = False
                    Timer1.Enabled = True
                ElseIf intTmOut = 0 Then ' No timeout function. Use all delay
                    timeOutFlag = True
                    Timer1.Enabled = False
                Else 'Define timeout function at your input value
                    Timer1.Interval = intTmOut
                    timeOutFlag = False
                    Timer1.Enabled = True
                End If
                ' The loop never sets timeOutFlag itself. It ends when a chunk ends in a carriage
                ' return or when timeOutFlag turns True. DoEvents keeps the timer and UI events
                ' running meanwhile. Timer1 is stopped while data arrives and restarted after an
                ' empty read, so the wait is counted from the last silence, not from the send.
                While timeOutFlag = False
                    strTmp = SerialPort1.ReadExisting

                    strIn = strIn & strTmp
                    If strTmp = "" Then
                        Timer1.Enabled = True
                    Else
                        Timer1.Enabled = False
                    End If
                    If strTmp.EndsWith(strLastChar) Then
                        Exit While
                    End If
                    Application.DoEvents()
                End While
                Timer1.Enabled = False
                ' The raised error goes to the general Catch, which shows its message and returns
                ' "".
                If timeOutFlag = True AndAlso intTmOut <> 0 Then
                    Err.Raise(5000, , "TimeOut Error")
                    ToolStripStatusLabel3.Text += "Receive(Time Out or Not Response) "
                ElseIf intTmOut = 0 Then
                    ' Nothing was read without a wait, so there is no reply to check.
                    strTmp = ""
                Else
                    ' Drops the trailing carriage return before the reply is parsed.
                    strIn = strIn.Substring(0, (strIn.Length - 1))
                    If strType = "R" Then
                        If strIn.IndexOf("REG>", 0) = -1 Then
                            ToolStripStatusLabel3.Text += "Receive(Data Incorrect) "
                            Err.Raise(5001, , "Data Incorrect")
                        Else
                            ' The payload is everything after the first '>'. Once its checksum
                            ' passes, the last two characters (the checksum) are removed.
                            strTmp = strIn.Substring(strIn.IndexOf(">", 0) + 1)
                            If clsFunc.TestCheckSum(strTmp) = False Then
                                ToolStripStatusLabel3.Text += "Receive(CheckSum Incorrect) "
                                Err.Raise(5002, , "Check Sum Fail")
                            Else
                                strTmp = strTmp.Substring(0, (strTmp.Length - 2))
                            End If
                        End If
                    ElseIf strType = "W" Then
                        ' A write counts as successful only if the reply contains "REG>OK".
                        If strIn.IndexOf("REG>OK", 0) = -1 Then
                            ToolStripStatusLabel3.Text += "Send(Data Incorrect) "
                            Err.Raise(5001, , "Data Incorrect")
                        End If
                        strTmp = strIn.Substring(strIn.IndexOf(">", 0) + 1)
                    Else
                        ' With no '>' in the reply, IndexOf gives -1, so the whole reply is
                        ' returned.
                        strTmp = strIn.Substring(strIn.IndexOf(">", 0) + 1)
                    End If
                    If strIn.Length < 100 Then
                        ToolStripStatusLabel3.Text += "Recieve(" & strIn & ") "
                    Else
                        ToolStripStatusLabel3.Text += "Recieve(" & strIn.Substring(0, 100) & "...) "
                    End If

                End If
            Catch ex As Exception When Err.Number = 57
                ShowTssl("Status Connection : Fail. Please Close Port and Open Port Again. Then Try Again.")
                Return ""
            Catch ex As Exception
                ShowTssl("Error! SendCommand : " & ex.Message)
                Return ""
            Finally
                ' Runs on every path, errors included, so the log always shows what was received.
                Try
                    txtRead.AppendText(vbNewLine & "(" & Format(Now, "HH:mm:ss") & ")  >> " & strIn)
                    Dim i As Integer = Len(txtRead.Text)
                    ' Once the log passes 65535 characters, only its last 32768 characters are
                    ' kept ((2^16)\2).
                    If i > 65535 Then
                        txtRead.Text = txtRead.Text.Substring(i - ((2 ^ 16) \ 2)) 'Error when string large than 65535 character
                    End If
                Catch ex As Exception
                    txtRead.Text = ""
                End Try
            End Try
        Else
            ShowTssl("Device port not open")
        End If
        ' When the port isn't open, strTmp is still its initial "", so callers get an empty reply.
        Return strTmp

    End Function

End Class
