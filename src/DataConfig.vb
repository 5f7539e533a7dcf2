' Holds one SC22 configuration: an analog input module, two analog output modules, the data
' objects paired with them, a serial number and serial-port settings. The constructor puts both
' outputs into AoCollection under "Ao1" and "Ao2", hands that collection to the input side, points
' each output back at the input module and sets each module's start addresses. Clone and
' UpdatePointOld calls fan out to the modules, and port settings are copied into or out of a
' PortConfig field by field.
Option Strict On
'------------------------------------------------------------------------------
'clsDataConfig.vb
' - Main Class of SC22 logical
' - ใช้เป็นกรอบรวมของการทำการงาน SC
' - เป็นจุดศูนย์รวมของการรวบรวม Boundary, Config Data, Data ของแต่ละส่วนงาน
'------------------------------------------------------------------------------
Public Class DataConfig

    ''' <summary>
    ''' Passes the caller's data object on to the input module's own CloneDataAi; the output modules
    ''' are not touched.
    ''' </summary>
    Sub CloneDataAi(ByRef SouceAi As clsAiData)
        AiModule.CloneDataAi(SouceAi)
    End Sub

    ''' <summary>
    ''' Pairs outputs with arguments by position: Collection indexes start at 1 while the ParamArray
    ''' starts at 0, hence i - 1, so the first argument goes to Ao1 and the second to Ao2. Each
    ''' argument must be a clsAoData or CType throws, and fewer arguments than outputs raises
    ''' IndexOutOfRangeException.
    ''' </summary>
    Sub CloneDataAos(ByVal ParamArray SouceAos() As Object)
        Dim reAo As AnalogOutput
        For i As Integer = 1 To AoCollection.Count
            reAo = CType(AoCollection(i), AnalogOutput)
            reAo.CloneDataAo(CType(SouceAos(i - 1), clsAoData))
        Next
    End Sub

    ''' <summary>
    ''' Feeds the other instance's public data fields into this instance's modules, then takes its
    ''' port settings by assigning the field itself; if PortConfig is a reference type, both
    ''' instances then share one settings object, unlike ImportPortConfig, which copies field by
    ''' field.
    ''' </summary>
    Sub CloneDataConfig(ByVal DataConf As DataConfig)
        'Clone Data ของ DataConfig ออกไป
        AiModule.CloneDataAi(DataConf.m_AiData)
        AoModule1.CloneDataAo(DataConf.m_Ao1Data)
        AoModule2.CloneDataAo(DataConf.m_Ao2Data)
        'Clone PortConfig
        m_PortConfig = DataConf.m_PortConfig
    End Sub

    ''' <summary>
    ''' Forwards to all three modules in a fixed order: input first, then Ao1, then Ao2.
    ''' </summary>
    Sub UpdatePointOld()
        AiModule.UpdatePointOld()
        AoModule1.UpdatePointOld()
        AoModule2.UpdatePointOld()
    End Sub

    ''' <summary>
    ''' Shared, so setting ModuleVersion through any instance changes it for every instance.
    ''' </summary>
    Private Shared m_ModuleVersion As Single = 3
    Public Shared Property ModuleVersion() As Single
        Get
            Return m_ModuleVersion
        End Get
        Set(ByVal value As Single)
            m_ModuleVersion = value
        End Set
    End Property

    ''' <summary>
    ''' Field initializers run before this body, so the modules, AoCollection and m_PortConfig
    ''' already exist when SetNewConfig and the linking steps use them. The outputs are added to
    ''' AoCollection before the loop below, which gives each one its AiRef.
    ''' </summary>
    Public Sub New()
        SetNewConfig()
        'Set Data
        AoCollection.Add(AoModule1, "Ao1")
        AoCollection.Add(AoModule2, "Ao2")
        'Set Link
        Ai.AosRef = AoCollection
        Dim refAo As AnalogOutput
        For Each refAo In AoCollection
            refAo.AiRef = AiModule
        Next
        ' Each module gets a fixed base address and a separate value base address; the two outputs
        ' are set up alike and differ only in these bases.
        AiModule.StartAddress = &H200
        AoModule1.StartAddress = &H400
        AoModule2.StartAddress = &H480
        AiModule.StartValueAddress = &H100
        AoModule1.StartValueAddress = &HA00
        AoModule2.StartValueAddress = &HA04

    End Sub

    'Port Configuration Set
    Sub SetNewConfig()
        ' Defaults: station 1, 9600 baud, 8 data bits, no parity, 1 stop bit. Comm, Flow, TMOut,
        ' TypCon, strReadEnd and strSendEnd keep whatever PortConfig's own construction gives
        ' them.
        m_PortConfig.StationNo = 1
        m_PortConfig.BaudRate = PortConfig.enmBaudRate._9600
        m_PortConfig.DataBit = PortConfig.enmDataLength._8_Bits
        m_PortConfig.Parity = PortConfig.enmParity.None
        m_PortConfig.StopBit = PortConfig.enmStopBit._1_Bits
    End Sub
    'Step 3 : Declare Member
    Public AiModule As New AnalogInput(1)
    Public AoModule1 As New AnalogOutput(1)
    Public AoModule2 As New AnalogOutput(2)
    Public AoCollection As New Collection
    Private m_SerialNumber As String = " - "
    Public m_PortConfig As New PortConfig

    Shared m_Model As String = "SC22"
    ''' <summary>
    ''' Built once per instance from the runtime type name and frmMain.ProgramName; used as the
    ''' caption of each error box in the port-config copy functions.
    ''' </summary>
    Private strErrTitle As String = "Error!" & "  " & "Obj " & Me.ToString & " - " & _
    frmMain.ProgramName
    'Declare data as same as Ver 1.00
    Public m_AiData As New clsAiData(1)
    ''' <summary>
    ''' Like m_AiData, these are public fields so another instance's CloneDataConfig can read them
    ''' directly; their arguments 1 and 2 mirror those given to AoModule1 and AoModule2.
    ''' </summary>
    Public m_Ao1Data As New clsAoData(1)
    Public m_Ao2Data As New clsAoData(2)

    'Step 4 : Property
    Public Shared ReadOnly Property Model() As String
        Get
            Return m_Model
        End Get
    End Property
    ''' <summary>
    ''' Setting Ai, Ao1 or Ao2 swaps only the field; AoCollection, AosRef and the outputs' AiRef
    ''' links are made only in New and still refer to the earlier objects.
    ''' </summary>
    Public Property Ai() As AnalogInput
        Get
            Return AiModule
        End Get
        Set(ByVal value As AnalogInput)
            AiModule = value
        End Set
    End Property
    Public Property Ao1() As AnalogOutput
        Get
            Return AoModule1
        End Get
        Set(ByVal value As AnalogOutput)
            AoModule1 = value
        End Set
    End Property
    Public Property Ao2() As AnalogOutput
        Get
            Return AoModule2
        End Get
        Set(ByVal value As AnalogOutput)
            AoModule2 = value
        End Set
    End Property

    Public ReadOnly Property Aos() As Collection
        Get
            Return AoCollection
        End Get
    End Property
    ''' <summary>
    ''' Index is 1-based as for any VB Collection: 1 is Ao1, 2 is Ao2, and any other number throws.
    ''' </summary>
    Public ReadOnly Property Aos(ByVal Index As Integer) As AnalogOutput
        Get
            Return CType(AoCollection(Index), AnalogOutput)
        End Get
    End Property
    ''' <summary>
    ''' Key must be one given in New, "Ao1" or "Ao2"; an unknown key throws.
    ''' </summary>
    Public ReadOnly Property Aos(ByVal Key As String) As AnalogOutput
        Get
            Return CType(AoCollection(Key), AnalogOutput)
        End Get
    End Property

    Public Property SerialNumber() As String
        Get
            Return m_SerialNumber
        End Get
        Set(ByVal value As String)
            m_SerialNumber = value
        End Set
    End Property

    Public Property PortConfig() As PortConfig
        Get
            Return m_PortConfig
        End Get
        Set(ByVal value As PortConfig)
            m_PortConfig = value
        End Set
    End Property

#Region "Dup & Copy Port Config"
    ''' <summary>
    ''' Copies the same eleven fields as ExportPortConfig and ImportPortConfig, but between any two
    ''' PortConfig objects. If one assignment throws, fields copied before it stay changed, a
    ''' message box is shown and False is returned.
    ''' </summary>
    Public Function CopyPortConfig(ByRef Original As PortConfig, ByRef Duplicate As PortConfig) As Boolean
        Try
            Duplicate.BaudRate = Original.BaudRate
            Duplicate.Comm = Original.Comm
            Duplicate.DataBit = Original.DataBit
            Duplicate.Flow = Original.Flow
            Duplicate.Parity = Original.Parity
            Duplicate.StationNo = Original.StationNo
            Duplicate.StopBit = Original.StopBit
            Duplicate.strReadEnd = Original.strReadEnd
            Duplicate.strSendEnd = Original.strSendEnd
            Duplicate.TMOut = Original.TMOut
            Duplicate.TypCon = Original.TypCon
            Return True
        Catch ex As Exception
            MessageBox.Show("Error! Func CopyPortConfig(Original,Duplicate) : Can't Copy PortConfig" _
            , strErrTitle, MessageBoxButtons.OK)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Same eleven-field copy with this instance's settings as the source.
    ''' </summary>
    Public Function ExportPortConfig(ByRef Duplicate As PortConfig) As Boolean
        Try
            Duplicate.BaudRate = m_PortConfig.BaudRate
            Duplicate.Comm = m_PortConfig.Comm
            Duplicate.DataBit = m_PortConfig.DataBit
            Duplicate.Flow = m_PortConfig.Flow
            Duplicate.Parity = m_PortConfig.Parity
            Duplicate.StationNo = m_PortConfig.StationNo
            Duplicate.StopBit = m_PortConfig.StopBit
            Duplicate.strReadEnd = m_PortConfig.strReadEnd
            Duplicate.strSendEnd = m_PortConfig.strSendEnd
            Duplicate.TMOut = m_PortConfig.TMOut
            Duplicate.TypCon = m_PortConfig.TypCon
            Return True
        Catch ex As Exception
            MessageBox.Show("Error! Func ExportPortConfig : Can't Copy PortConfig" _
             , strErrTitle, MessageBoxButtons.OK)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Writes into the existing m_PortConfig rather than replacing it, so any other holder of that
    ''' object sees the new values.
    ''' </summary>
    Public Function ImportPortConfig(ByRef Source As PortConfig) As Boolean
        Try
            m_PortConfig.BaudRate = Source.BaudRate
            m_PortConfig.Comm = Source.Comm
            m_PortConfig.DataBit = Source.DataBit
            m_PortConfig.Flow = Source.Flow
            m_PortConfig.Parity = Source.Parity
            m_PortConfig.StationNo = Source.StationNo
            m_PortConfig.StopBit = Source.StopBit
            m_PortConfig.strReadEnd = Source.strReadEnd
            m_PortConfig.strSendEnd = Source.strSendEnd
            m_PortConfig.TMOut = Source.TMOut
            m_PortConfig.TypCon = Source.TypCon
            Return True
        Catch ex As Exception
            MessageBox.Show("Error! Func ImportPortConfig : Can't Copy PortConfig" _
            , strErrTitle, MessageBoxButtons.OK)
            Return False
        End Try
    End Function
#End Region
End Class
