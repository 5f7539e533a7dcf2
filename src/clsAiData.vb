Imports System.Windows.Forms

''' <summary>
''' Data of the analog input channel, as clsAoData is for the outputs. AnalogInput inherits it and
''' overrides the members that must reach the linked outputs.
''' </summary>
Public Class clsAiData
    ''' <summary>
    ''' Shared by every instance and refilled by each constructor. It is indexed by m_Type, so the
    ''' entry order must stay in step with enmAiType.
    ''' </summary>
    Public Shared SelectAiCmb(23) As stcAiSelect    ' Ai Type Select Combo Box Item Const.
    Protected m_Order As Byte                       ' Order of Ai Data channel
    Protected m_Name As String = ""                 ' Name of Ai Data channel
    Protected m_Unit As String = ""                 ' Unit of Ai Data channel
    Protected m_Point As Byte = 0                   ' Unit after decimal kept (scaled value)
    Protected m_BasePoint As Byte = 0               ' Unit after decimal kept (input range of the type)
    Protected m_Type As enmAiType = enmAiType.NotUse
    Protected m_MaxIn As Single = 0                 ' Max of Input range
    Protected m_MinIn As Single = 0                 ' Min of Input range
    Protected m_MaxScal As Single = 0               ' Value shown at MaxIn
    Protected m_MinScal As Single = 0               ' Value shown at MinIn
    Protected m_Value As Single = 0                 ' realtime value of Ai , after scalling
    Protected m_Zero As Single = 0                  ' Zero Input Calibration
    Protected m_Span As Single = 0                  ' Span Input Calibration
    Protected m_Bias As Single = 0                  ' Bias Input Calibration
    Protected m_Rterminator As Single = 0           ' Terminator resistor (Ohm) of the mA inputs
    Protected strErrTitle As String = "Error!  Obj " & Me.ToString & " - " & frmMain.ProgramName
    ''' <summary>
    ''' Display is the index of cmbAiType, Direct the enmAiType value, Module_ the code the module
    ''' keeps. Ouput is the form kept in a file, Device the form written to the module. OFF,
    ''' PT100_00, PT100_01 and RESISTANCE are the cmbAiType indexes of "Not Use", "Pt 100",
    ''' "Pt 1000" and "0 - 600 Ohm".
    ''' </summary>
    Public Enum enmTypeMode As Byte
        Display = 0
        Direct = 1
        Module_ = 2
        Ouput = Direct
        Device = Module_
        OFF = 0
        PT100_00 = 11
        PT100_01 = 12
        RESISTANCE = 14
    End Enum
    Public Enum enmAiType As Byte
        NotUse = 0
        TC_Type_R
        TC_Type_S
        TC_Type_K
        TC_Type_E
        TC_Type_J
        TC_Type_T
        TC_Type_B
        Cu_10
        Pt_100
        Pt_1000
        _0q600_Ohm
        _0q1200_Ohm
        _0q4000_Ohm
        _0q80mV
        _0q150mV
        _0q1V
        _0q5V
        _0q10V
        _0q15V
        _0q30V
        _4q20mA
        _0q20mA
        _0q40mA
    End Enum
    Structure stcAiSelect
        Dim name As String
        Dim unit As String
        Dim point As Byte
        Dim max As Single
        Dim min As Single
    End Structure
    Private Shared Sub SetAiCmb(ByVal Type As enmAiType, ByVal Name As String, ByVal Unit As String, _
                                ByVal Point As Byte, ByVal Max As Single, ByVal Min As Single)
        SelectAiCmb(Type).name = Name
        SelectAiCmb(Type).unit = Unit
        SelectAiCmb(Type).point = Point
        SelectAiCmb(Type).max = Max
        SelectAiCmb(Type).min = Min
    End Sub
    Public ReadOnly Property Order() As Byte
        Get
            Order = m_Order
        End Get
    End Property
    Sub New(ByVal Order As Byte)
        m_Order = Order
        ' Set Select Ai freaturing combo list item : each type's measuring range
        SetAiCmb(enmAiType.NotUse, "Not Use", "", 0, 0, 0)
        SetAiCmb(enmAiType.TC_Type_R, "TC Type R", "C", 1, 1768, -50)
        SetAiCmb(enmAiType.TC_Type_S, "TC Type S", "C", 1, 1768, -50)
        SetAiCmb(enmAiType.TC_Type_K, "TC Type K", "C", 1, 1372, -200)
        SetAiCmb(enmAiType.TC_Type_E, "TC Type E", "C", 1, 1000, -200)
        SetAiCmb(enmAiType.TC_Type_J, "TC Type J", "C", 1, 1200, -200)
        SetAiCmb(enmAiType.TC_Type_T, "TC Type T", "C", 1, 400, -200)
        SetAiCmb(enmAiType.TC_Type_B, "TC Type B", "C", 1, 1820, 0)
        SetAiCmb(enmAiType.Cu_10, "Cu 10", "C", 1, 260, -100)
        SetAiCmb(enmAiType.Pt_100, "Pt 100", "C", 1, 850, -200)
        SetAiCmb(enmAiType.Pt_1000, "Pt 1000", "C", 1, 850, -200)
        SetAiCmb(enmAiType._0q600_Ohm, "0 - 600 Ohm", "Ohm", 1, 600, 0)
        SetAiCmb(enmAiType._0q1200_Ohm, "0 - 1.2K Ohm", "Ohm", 1, 1200, 0)
        SetAiCmb(enmAiType._0q4000_Ohm, "0 - 4K Ohm", "Ohm", 1, 4000, 0)
        SetAiCmb(enmAiType._0q80mV, "0 - 80mV", "mV", 2, 80, 0)
        SetAiCmb(enmAiType._0q150mV, "0 - 150mV", "mV", 2, 150, 0)
        SetAiCmb(enmAiType._0q1V, "0 - 1V", "V", 3, 1, 0)
        SetAiCmb(enmAiType._0q5V, "0 - 5V", "V", 3, 5, 0)
        SetAiCmb(enmAiType._0q10V, "0 - 10V", "V", 3, 10, 0)
        SetAiCmb(enmAiType._0q15V, "0 - 15V", "V", 3, 15, 0)
        SetAiCmb(enmAiType._0q30V, "0 - 30V", "V", 3, 30, 0)
        SetAiCmb(enmAiType._4q20mA, "4 - 20mA", "mA", 3, 20, 4)
        SetAiCmb(enmAiType._0q20mA, "0 - 20mA", "mA", 3, 20, 0)
        SetAiCmb(enmAiType._0q40mA, "0 - 40mA", "mA", 3, 40, 0)
    End Sub
    Public Property Zero() As Single                        ' Zero Input Calibration
        Get
            Zero = m_Zero
        End Get
        Set(ByVal Value As Single)
            m_Zero = Value
        End Set
    End Property
    Public Property Span() As Single                        ' Span Input Calibration
        Get
            Span = m_Span
        End Get
        Set(ByVal Value As Single)
            m_Span = Value
        End Set
    End Property
    Public Property Bias() As Single                        ' Bias Input Calibration
        Get
            Bias = m_Bias
        End Get
        Set(ByVal Value As Single)
            m_Bias = Value
        End Set
    End Property
    Public Property Value() As Single                       ' Value of Ai after scaling
        Get
            Value = m_Value
        End Get
        Set(ByVal Value As Single)
            m_Value = Value
        End Set
    End Property
    Public ReadOnly Property BasePointRdOnly() As Byte
        Get
            BasePointRdOnly = m_BasePoint
        End Get
    End Property
    Public Property Name() As String
        Get
            Name = m_Name
        End Get
        Set(ByVal Value As String)
            ' The name is cut to its first 16 characters.
            If Value.Length > 16 Then
                m_Name = Value.Substring(0, 16)
            Else
                m_Name = Value
            End If
        End Set
    End Property
    Public Property Unit() As String
        Get
            Unit = m_Unit
        End Get
        Set(ByVal Value As String)
            If Value.Length > 16 Then
                m_Unit = Value.Substring(0, 16)
            Else
                m_Unit = Value
            End If
        End Set
    End Property
    Public Overridable Property Point() As Byte
        Get
            Point = m_Point
        End Get
        Set(ByVal Value As Byte)
            m_Point = Value
        End Set
    End Property
    Protected Overridable Property BasePoint() As Byte
        Get
            BasePoint = m_BasePoint
        End Get
        Set(ByVal Value As Byte)
            m_BasePoint = Value
        End Set
    End Property
    ''' <summary>
    ''' The base class keeps the Direct form whatever the mode; AnalogInput maps the Display and
    ''' Module_ forms.
    ''' </summary>
    Public Overridable Property Type(ByVal Mode As enmTypeMode) As Byte
        Get
            Type = m_Type
        End Get
        Set(ByVal Value As Byte)
            m_Type = CType(Value, enmAiType)
            SetDefault()
        End Set
    End Property
    ''' <summary>
    ''' The Display form of Type, the index of cmbAiType.
    ''' </summary>
    Public Property TypeMode() As Byte
        Get
            TypeMode = Type(enmTypeMode.Display)
        End Get
        Set(ByVal Value As Byte)
            Type(enmTypeMode.Display) = Value
        End Set
    End Property
    Public Overridable Property MaxIn() As Single
        Get
            MaxIn = m_MaxIn
        End Get
        Set(ByVal Value As Single)
            m_MaxIn = Value
        End Set
    End Property
    Public Overridable Property MinIn() As Single
        Get
            MinIn = m_MinIn
        End Get
        Set(ByVal Value As Single)
            m_MinIn = Value
        End Set
    End Property
    Public Overridable Property MaxScal() As Single
        Get
            MaxScal = m_MaxScal
        End Get
        Set(ByVal Value As Single)
            m_MaxScal = Value
        End Set
    End Property
    Public Overridable Property MinScal() As Single
        Get
            MinScal = m_MinScal
        End Get
        Set(ByVal Value As Single)
            m_MinScal = Value
        End Set
    End Property
    Public Overridable Sub SetDefault()
        m_Unit = SelectAiCmb(m_Type).unit
        m_Point = SelectAiCmb(m_Type).point
        m_BasePoint = SelectAiCmb(m_Type).point
        m_MaxIn = SelectAiCmb(m_Type).max
        m_MinIn = SelectAiCmb(m_Type).min
        m_MaxScal = SelectAiCmb(m_Type).max
        m_MinScal = SelectAiCmb(m_Type).min
        m_Zero = 0 : m_Span = 0 : m_Bias = 0
    End Sub
    Public ReadOnly Property TypeStr() As String            ' Input Type of Ai : String Format for reading only
        Get
            TypeStr = SelectAiCmb(m_Type).name
        End Get
    End Property
    Public ReadOnly Property ValueStr() As String           ' Value of Ai : String Format for reading only
        Get
            If m_Value = 99999.0E+02 Then
                ValueStr = "OVR"
            ElseIf m_Value = -99999.0E+02 Then
                ValueStr = "UDR"
            Else
                ValueStr = FormatNumber(m_Value, m_Point, TriState.UseDefault, TriState.UseDefault, TriState.False)
            End If
        End Get
    End Property
    Public ReadOnly Property MaxInStr() As String           ' MaxIn with the decimals of the type
        Get
            MaxInStr = FormatNumber(m_MaxIn, m_BasePoint, TriState.UseDefault, TriState.UseDefault, TriState.False)
        End Get
    End Property
    Public ReadOnly Property MinInStr() As String
        Get
            MinInStr = FormatNumber(m_MinIn, m_BasePoint, TriState.UseDefault, TriState.UseDefault, TriState.False)
        End Get
    End Property
    Public ReadOnly Property MaxScalStr() As String         ' MaxScal with Point decimals
        Get
            MaxScalStr = FormatNumber(m_MaxScal, m_Point, TriState.UseDefault, TriState.UseDefault, TriState.False)
        End Get
    End Property
    Public ReadOnly Property MinScalStr() As String
        Get
            MinScalStr = FormatNumber(m_MinScal, m_Point, TriState.UseDefault, TriState.UseDefault, TriState.False)
        End Get
    End Property
    Public ReadOnly Property RterStr() As String
        Get
            RterStr = FormatNumber(m_Rterminator, 1, TriState.UseDefault, TriState.UseDefault, TriState.False)
        End Get
    End Property
End Class
