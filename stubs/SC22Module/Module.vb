' Stand-in for the SC22 signal-converter module (the real one is a device and is not rebuilt).
' It serves one module on the module ends of pseudo-terminal pairs (made by stubs/sc22-module),
' answers the frames that SC22 Utility sends, keeps the module's memory, and enters the ports in
' Mono's registry where the program looks for them.
'
' Options: --dir D (run folder), --usb N (USB port COMN), --rs485 N (RS-485 port COMN),
' --usb2 N (a second USB module), --product "SC22 V3.2.0", --station S, --input V (the input
' signal in the input type's units).
Imports System.Collections.Generic
Imports System.IO
Imports System.Threading
Imports System.Diagnostics
Imports Microsoft.Win32

Module Program

    ''' <summary>One module: its memory and the station its RS-485 port answers.</summary>
    Class SC22
        Public Mem(&HFFFF) As Byte
        Public Station As Byte
        Public Input As Single

        Sub New(ByVal Product As String, ByVal StationNo As Byte, ByVal InputValue As Single)
            Input = InputValue
            For i As Integer = 0 To Math.Min(Product.Length, 16) - 1
                Mem(&H84 + i) = CByte(AscW(Product(i)))
            Next
            ' Port block: station, baud index (9600), data bits, parity, stop bits, protocol.
            Mem(&H9C) = StationNo : Mem(&H9D) = 1
            Station = StationNo
            ' Ai 4 - 20 mA (module code 60), R terminator 250; Ao1 4 - 20 mA, Ao2 0 - 10 V.
            SetChannel(&H200, "Input", "mA", 3, 60, {20, 4, 20, 4, 250})
            SetChannel(&H400, "Output 1", "mA", 3, 4, {20, 4, 20, 4, 4})
            SetChannel(&H480, "Output 2", "V", 3, 2, {20, 4, 10, 0, 0})
        End Sub

        Private Sub SetChannel(ByVal Addr As Integer, ByVal Name As String, ByVal Unit As String, _
                               ByVal Point As Byte, ByVal Type As Byte, ByVal Singles() As Single)
            For i As Integer = 0 To Name.Length - 1 : Mem(Addr + i) = CByte(AscW(Name(i))) : Next
            For i As Integer = 0 To Unit.Length - 1 : Mem(Addr + 16 + i) = CByte(AscW(Unit(i))) : Next
            Mem(Addr + 32) = Point : Mem(Addr + 33) = Type
            Mem(Addr + 34) = &HFF : Mem(Addr + 35) = &HFF
            For i As Integer = 0 To Singles.Length - 1 : PutSng(Addr + 36 + 4 * i, Singles(i)) : Next
        End Sub

        Function GetSng(ByVal Addr As Integer) As Single
            Return BitConverter.ToSingle(New Byte() {Mem(Addr + 3), Mem(Addr + 2), Mem(Addr + 1), Mem(Addr)}, 0)
        End Function

        Sub PutSng(ByVal Addr As Integer, ByVal Value As Single)
            Dim b() As Byte = BitConverter.GetBytes(Value)
            For i As Integer = 0 To 3 : Mem(Addr + i) = b(3 - i) : Next
        End Sub

        ''' <summary>
        ''' Zero moves the bottom of a range, Span the top and Bias both, by a plain linear rule.
        ''' </summary>
        Private Function Calibrate(ByVal Addr As Integer, ByVal Value As Single, ByVal Fraction As Single) As Single
            Return Value + GetSng(Addr + 60) * (1 - Fraction) + GetSng(Addr + 56) * Fraction + GetSng(Addr + 64)
        End Function

        Private Shared Function Fraction(ByVal Value As Single, ByVal Max As Single, ByVal Min As Single) As Single
            If Max = Min Then Return 0
            Return (Value - Min) / (Max - Min)
        End Function

        ''' <summary>
        ''' The Ai value is the input scaled from MinIn..MaxIn to MinScal..MaxScal; each output follows
        ''' it through its MaxIn/MinIn to MinOut/MaxOut.
        ''' </summary>
        Sub UpdateValues()
            Dim f As Single = Fraction(Input, GetSng(&H224), GetSng(&H228))
            Dim sngIn As Single = Calibrate(&H200, Input, f)
            f = Fraction(sngIn, GetSng(&H224), GetSng(&H228))
            Dim sngAi As Single = GetSng(&H230) + f * (GetSng(&H22C) - GetSng(&H230))
            PutSng(&H100, sngAi)
            For Each a As Integer In {&H400, &H480}
                f = Fraction(sngAi, GetSng(a + 36), GetSng(a + 40))
                PutSng(&HA00 + (a - &H400) \ 32, Calibrate(a, GetSng(a + 48) + f * (GetSng(a + 44) - GetSng(a + 48)), f))
            Next
        End Sub

        ''' <summary>
        ''' Answers one frame without its CR, or Nothing when the frame is not for this port.
        ''' </summary>
        Function Answer(ByVal Frame As String, ByVal Usb As Boolean) As String
            If Frame.Length < 4 OrElse Frame(0) <> "#"c Then Return Nothing
            Dim strStation As String = Frame.Substring(1, 2).ToUpper
            If Usb AndAlso strStation <> "FF" Then Return Nothing
            If Not Usb AndAlso strStation <> Station.ToString("X2") Then Return Nothing
            Dim strCmd As String = Frame.Substring(3)
            SyncLock Me
                If strCmd = "X" Then Return "OK"
                If strCmd.StartsWith("RREG") AndAlso strCmd.Length >= 12 Then
                    Dim Addr As Integer = Convert.ToInt32(strCmd.Substring(4, 4), 16)
                    Dim Count As Integer = Convert.ToInt32(strCmd.Substring(8, 4), 16)
                    UpdateValues()
                    Dim strData As String = ""
                    For i As Integer = 0 To Count - 1 : strData &= Mem((Addr + i) And &HFFFF).ToString("X2") : Next
                    Return "REG>" & strData & CheckSum(strData)
                End If
                If strCmd.StartsWith("WREG") AndAlso strCmd.Length >= 14 Then
                    Dim strBody As String = strCmd.Substring(4)
                    Dim Addr As Integer = Convert.ToInt32(strBody.Substring(0, 4), 16)
                    Dim Count As Integer = Convert.ToInt32(strBody.Substring(4, 4), 16)
                    If strBody.Length <> 10 + Count * 2 OrElse CheckSum(strBody) <> "00" Then Return "REG>ER"
                    For i As Integer = 0 To Count - 1
                        Mem(Addr + i) = Convert.ToByte(strBody.Substring(8 + i * 2, 2), 16)
                    Next
                    If Addr = 0 AndAlso Mem(0) = &H55 Then Mem(0) = &HAA ' saved
                    If Addr <= 1 AndAlso Addr + Count > 1 AndAlso Mem(1) = &H55 Then
                        Mem(1) = 0 ' reboot: the station comes from the port block
                        Station = Mem(&H9C)
                    End If
                    Return "REG>OK"
                End If
            End SyncLock
            Return "ER"
        End Function

        ''' <summary>Two hex digits that bring the byte sum of Hex and themselves to 00.</summary>
        Shared Function CheckSum(ByVal Hex As String) As String
            Dim intSum As Integer = 0
            For i As Integer = 0 To Hex.Length - 2 Step 2
                intSum += Convert.ToInt32(Hex.Substring(i, 2), 16)
            Next
            Return ((256 - (intSum Mod 256)) Mod 256).ToString("X2")
        End Function
    End Class

    Private Sub Serve(ByVal Path As String, ByVal Unit As SC22, ByVal Usb As Boolean)
        Using fs As New FileStream(Path, FileMode.Open, FileAccess.ReadWrite, FileShare.ReadWrite, 1)
            Dim buf(255) As Byte, strFrame As String = ""
            Do
                Dim n As Integer = fs.Read(buf, 0, buf.Length)
                If n <= 0 Then Thread.Sleep(20) : Continue Do
                For i As Integer = 0 To n - 1
                    If buf(i) <> 13 Then strFrame &= ChrW(buf(i)) : Continue For
                    Dim strReply As String = Unit.Answer(strFrame, Usb)
                    strFrame = ""
                    If strReply Is Nothing Then Continue For
                    Dim bytOut() As Byte = Text.Encoding.ASCII.GetBytes(strReply & vbCr)
                    fs.Write(bytOut, 0, bytOut.Length)
                    fs.Flush()
                Next
            Loop
        End Using
    End Sub

    Sub Main(ByVal Args() As String)
        Dim opt As New Dictionary(Of String, String)
        For i As Integer = 0 To Args.Length - 2 Step 2
            opt(Args(i).TrimStart("-"c)) = Args(i + 1)
        Next
        Dim strDir As String = If(opt.ContainsKey("dir"), opt("dir"), ".")
        Dim strProduct As String = If(opt.ContainsKey("product"), opt("product"), "SC22 V3.2.0")
        Dim bytStation As Byte = CByte(If(opt.ContainsKey("station"), opt("station"), "1"))
        Dim sngInput As Single = Single.Parse(If(opt.ContainsKey("input"), opt("input"), "12"), Globalization.CultureInfo.InvariantCulture)

        ' Windows lists serial ports under SERIALCOMM and USB device instances under key1.
        Dim strKey1 As String = New Global.SC22.PortConfig().UsbCfg.key1
        Dim strUsbDir As String = Path.Combine(Environment.GetEnvironmentVariable("MONO_REGISTRY_PATH"), "LocalMachine", _
                                               strKey1.Replace("\", "/").ToLower)
        If Directory.Exists(strUsbDir) Then Process.Start("find", """" & strUsbDir & """ -maxdepth 1 -type l -delete").WaitForExit()
        Registry.LocalMachine.DeleteSubKeyTree("HARDWARE\DEVICEMAP\SERIALCOMM", False)
        Registry.LocalMachine.DeleteSubKeyTree(strKey1, False)
        Dim rKeyComm As RegistryKey = Registry.LocalMachine.CreateSubKey("HARDWARE\DEVICEMAP\SERIALCOMM")

        Dim Unit1 As New SC22(strProduct, bytStation, sngInput)
        Dim arrPorts As New List(Of Object())
        For Each strName As String In {"usb", "rs485", "usb2"}
            If Not opt.ContainsKey(strName) Then Continue For
            Dim strCom As String = "COM" & opt(strName)
            Dim Unit As SC22 = If(strName = "usb2", New SC22(strProduct, bytStation, sngInput), Unit1)
            If strName = "rs485" Then
                rKeyComm.SetValue("\Device\Serial" & opt(strName), strCom)
            Else
                rKeyComm.SetValue("\Device\USBSER00" & opt(strName), strCom)
                Dim rKeyUsb As RegistryKey = Registry.LocalMachine.CreateSubKey(strKey1 & "\SC22-" & opt(strName) & "0001\Device Parameters")
                rKeyUsb.SetValue("PortName", strCom)
                rKeyUsb.Flush()
                rKeyUsb.Close()
                ' Mono keeps key names in lower case: the device's own name stands beside it as a link.
                Process.Start("ln", "-sfn sc22-" & opt(strName) & "0001 """ & strUsbDir & "/SC22-" & opt(strName) & "0001""").WaitForExit()
            End If
            arrPorts.Add(New Object() {IO.Path.Combine(strDir, ".sc22", strName), Unit, strName <> "rs485"})
        Next
        rKeyComm.Flush()
        rKeyComm.Close()

        For Each p As Object() In arrPorts
            Dim port As Object() = p
            Dim t As New Thread(Sub() Serve(CStr(port(0)), CType(port(1), SC22), CBool(port(2))))
            t.IsBackground = True
            t.Start()
        Next
        Console.WriteLine("SC22 module stand-in ready")
        Thread.Sleep(Timeout.Infinite)
    End Sub
End Module
