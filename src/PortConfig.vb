''' <summary>
''' Serial settings of a connection or of the module's port block. The enum values index the combo
''' lists that show them (cmbSetBaudRate, cmbSetDataBit, ... and the same lists in frmConnect).
''' </summary>
Public Class PortConfig
    Public Enum enmBaudRate As Byte
        _4800 = 0
        _9600
        _19200
        _57600
        _115200
    End Enum
    Public Enum enmDataLength As Byte
        _8_Bits = 0
        _7_Bits
    End Enum
    Public Enum enmParity As Byte
        None = 0
        Odd
        Even
    End Enum
    Public Enum enmStopBit As Byte
        _1_Bits = 0
        _2_Bits
    End Enum
    Public Enum enmProtocol As Byte
        Zaldedor_ASCII = 0
        Modbus_ASCII
        Modbus_RTU
    End Enum
    ''' <summary>
    ''' key1 is the key under HKEY_LOCAL_MACHINE whose subkeys are the module's USB device
    ''' instances, named "SC22-serial", each with "Device Parameters" value PortName.
    ''' </summary>
    Public Class clsUsbCfg
        Public key1 As String = "SYSTEM\CurrentControlSet\Enum\USB\VID_04D8&PID_000A"
    End Class

    Public StationNo As Byte = 1
    Public BaudRate As enmBaudRate = enmBaudRate._9600
    Public DataBit As enmDataLength = enmDataLength._8_Bits
    Public Parity As enmParity = enmParity.None
    Public StopBit As enmStopBit = enmStopBit._1_Bits
    Public Protocol As enmProtocol = enmProtocol.Zaldedor_ASCII
    Public Comm As Byte = 0                 ' COM port number
    Public TMOut As Double = 1              ' Time out (seconds)
    Public TypCon As Integer = 0            ' 0 USB, 1 Multidrop
    Public Flow As Integer = 0
    Public strReadEnd As String = vbCr
    Public strSendEnd As String = vbCr
    Public UsbCfg As New clsUsbCfg

    ''' <summary>
    ''' Takes all settings of Source.
    ''' </summary>
    Public Sub Copy(ByVal Source As PortConfig)
        StationNo = Source.StationNo
        BaudRate = Source.BaudRate
        DataBit = Source.DataBit
        Parity = Source.Parity
        StopBit = Source.StopBit
        Protocol = Source.Protocol
        Comm = Source.Comm
        TMOut = Source.TMOut
        TypCon = Source.TypCon
        Flow = Source.Flow
        strReadEnd = Source.strReadEnd
        strSendEnd = Source.strSendEnd
    End Sub
End Class
