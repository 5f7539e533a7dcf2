Imports System.Windows.Forms
Imports System.Math

Public Class clsAoData
    ''' <summary>
    ''' Shared by every instance and refilled by each constructor, so it is empty until the first
    ''' clsAoData is created. It is indexed by m_Type, so the entry order must stay in step with
    ''' enmAoType.
    ''' </summary>
    Public Shared SelectAoCmb(4) As stcAlgSelect ' Ao Type Select Combo Box Item Const.
    Protected m_Order As Byte                       ' Order of Ao Data channel
    Protected m_Name As String = ""                     ' Name of Ao Data channel
    Protected m_Unit As String = ""                     ' Unit of Ao Data channel
    Protected m_Point As Byte = 0                       ' Unit after decimal kept
    Protected m_Type As enmAoType = enmAoType.NotUse    ' Selection of Ao Mode ( NotUse, 0 - 5 v , 0 - 10 v , 1 - 5 v , 4 - 20 mA )
    Protected m_MaxIn As Single = 0                 ' Value of Input Source at Max Reference of Ao
    Protected m_MinIn As Single = 0                 ' Value of Input Source at Min Reference of Ao 
    Protected m_MaxOut As Single = 0                    ' Max Reference Range of Ao by select Ao Mode
    Protected m_MinOut As Single = 0                    ' Min Reference Range of Ao by select Ao Mode
    Protected m_Value As Single = 0                     ' realtime value of Ao , after scalling
    Protected m_BurnOut As Single = 0                   ' Ao output when lose communication with IODU.
    Protected m_Zero As Single = 0                      ' Zero Output Calibration 
    Protected m_Span As Single = 0                      ' Span Output Calibration 
    Protected m_Bias As Single = 0                      ' Bias Output when Reset Output Calibration
    Public Enum enmTypeMode As Byte
        Display = 0
        Direct = 1
        Module_ = 2
        Ouput = Direct      ' form kept in a file
        Device = Module_    ' form written to the module
        OFF = 0             ' Display form of "Not Use"
    End Enum
    Public Enum enmAoType As Byte
        NotUse = 0
        Range0To5V
        Range0To10V
        Range1To5V
        Range4To20mA
    End Enum
    Public Enum enmBurnType As Byte
        Percent = 0
        Single_
    End Enum
    '*******************************************
    ' Structure of Ao Freaturing Item Combo List
    '*******************************************
    Structure stcAlgSelect
        Dim name As String
        Dim type As enmAoType
        Dim unit As String
        Dim point As Byte
        Dim max As Single
        Dim min As Single
    End Structure
    Public ReadOnly Property Order() As Byte
        Get
            Order = m_Order
        End Get
    End Property
    Sub New(ByVal Order As Byte)
        m_Order = Order
        ' Set Select Ao freaturing combo list item
        SelectAoCmb(0).name = "Not Use"
        SelectAoCmb(1).name = "0 - 5V"
        SelectAoCmb(2).name = "0 - 10V"
        SelectAoCmb(3).name = "1 - 5V"
        SelectAoCmb(4).name = "4 - 20mA"
        SelectAoCmb(0).unit = ""
        SelectAoCmb(1).unit = "V"
        SelectAoCmb(2).unit = "V"
        SelectAoCmb(3).unit = "V"
        SelectAoCmb(4).unit = "mA"
        SelectAoCmb(0).point = 0
        SelectAoCmb(1).point = 3
        SelectAoCmb(2).point = 3
        SelectAoCmb(3).point = 3
        SelectAoCmb(4).point = 3
        SelectAoCmb(0).max = 0.0F
        SelectAoCmb(1).max = 5.0F
        SelectAoCmb(2).max = 10.0F
        SelectAoCmb(3).max = 5.0F
        SelectAoCmb(4).max = 20.0F
        SelectAoCmb(0).min = 0.0F
        SelectAoCmb(1).min = 0.0F
        SelectAoCmb(2).min = 0.0F
        SelectAoCmb(3).min = 1.0F
        SelectAoCmb(4).min = 4.0F
    End Sub
    ''' <summary>
    ''' Field initializers run at the start of each constructor, so this title is fixed once per
    ''' instance. Me.ToString gives the type name unless it is overridden.
    ''' </summary>
    Protected strErrTitle As String = "Error!  Obj " & Me.ToString & " - " & frmMain.ProgramName
    Public Property Zero() As Single                        ' Zero Output Calibration 
        Get
            Zero = m_Zero
        End Get
        Set(ByVal Value As Single)
            m_Zero = Value
        End Set
    End Property
    Public Property Span() As Single                        ' Span Output Calibration 
        Get
            Span = m_Span
        End Get
        Set(ByVal Value As Single)
            m_Span = Value
        End Set
    End Property
    Public Property Bias() As Single                        ' Bias Output when Reset Output Calibration
        Get
            Bias = m_Bias
        End Get
        Set(ByVal Value As Single)
            m_Bias = Value
        End Set
    End Property
    Public ReadOnly Property SpanStr() As String                        ' Span Output Calibration , String format
        Get
            SpanStr = FormatNumber(m_Span, m_Point, TriState.UseDefault, TriState.UseDefault, TriState.False)
        End Get
    End Property
    Public ReadOnly Property BiasStr() As String                        ' Bias Output when Reset Output Calibration , String format
        Get
            BiasStr = FormatNumber(m_Bias, m_Point, TriState.UseDefault, TriState.UseDefault, TriState.False)
        End Get
    End Property
    Public ReadOnly Property ZeroStr() As String                        ' Zero Output Calibration , String format
        Get
            ZeroStr = FormatNumber(m_Zero, m_Point, TriState.UseDefault, TriState.UseDefault, TriState.False)
        End Get
    End Property
    Public ReadOnly Property BasePointRdOnly() As Byte
        Get
            BasePointRdOnly = m_Point
        End Get
    End Property

    '************************************************************************************************************************************************
    '   Module Name             :   Name 
    '   Variable Data Type      :   String 
    '   Function Description    :   Name of Ao Channel
    '************************************************************************************************************************************************
    Public Property Name() As String
        Get
            Name = m_Name
        End Get
        Set(ByVal Value As String)
            ' The name is cut to its first 16 characters. A Nothing value throws on Value.Length.
            If Value.Length > 16 Then
                m_Name = Value.Substring(0, 16)
            Else
                m_Name = Value
            End If
        End Set
    End Property

    '************************************************************************************************************************************************
    '   Module Name             :   Unit 
    '   Variable Data Type      :   String 
    '   Function Description    :   Unit after display Value of Ao Channel has been Scalling
    '************************************************************************************************************************************************
    Public Property Unit() As String
        Get
            Unit = m_Unit
        End Get
        Set(ByVal Value As String)
            ' The unit is cut to its first 16 characters. A Nothing value throws on Value.Length.
            If Value.Length > 16 Then
                m_Unit = Value.Substring(0, 16)
            Else
                m_Unit = Value
            End If
        End Set
    End Property

    '************************************************************************************************************************************************
    '   Module Name             :   Point 
    '   Variable Data Type      :   Byte(Integer) 
    '   Function Description    :   Number of Decimal unit of Ao Channel Value after Scalling
    '************************************************************************************************************************************************
    Public Overridable Property Point() As Byte
        Get
            Point = m_Point
        End Get
        Set(ByVal Value As Byte)
            ' Byte is never negative, so only the upper bound of 4 matters. An out-of-range value
            ' shows a message and keeps the old setting.
            If Value >= 0 And Value <= 4 Then
                m_Point = Value
            Else
                MessageBox.Show("Error! Property Point : Value Out Of Range = " _
                                & Value.ToString, strErrTitle, MessageBoxButtons.OK)
            End If
        End Set
    End Property

    '************************************************************************************************************************************************
    '   Module Name             :   Type 
    '   Variable Data Type      :   VB.Enumerator(enmAoType) 
    '   Function Description    :   Type of Output range of Ao ( 0 -> 5V , 0 -> 10V , 1 -> 5V , 4 -> 20mA ) and have difference behavior of channel
    '************************************************************************************************************************************************
    Public Overridable Property Type(ByVal Mode As enmTypeMode) As Byte
        Get
            ' Display mode maps NotUse to 0, the three voltage ranges to 2, 3 and 4, and 4-20mA to
            ' 6. Any path that shows a message returns 0.
            If Mode = enmTypeMode.Display Then
                Select Case m_Type
                    Case enmAoType.NotUse : Type = m_Type
                    Case enmAoType.Range0To5V, enmAoType.Range0To10V, enmAoType.Range1To5V : Type = m_Type + 1
                    Case enmAoType.Range4To20mA : Type = m_Type + 2
                    Case Else
                        MessageBox.Show("Error! Property Ao.Type : Get value (ModuleDisplay) Out Of Range.", strErrTitle, MessageBoxButtons.OK)
                End Select
            ElseIf Mode = enmTypeMode.Direct Then
                ' m_Type is a Byte enum, so the lower bound always holds.
                If m_Type >= 0 And m_Type <= 4 Then
                    Type = m_Type
                Else
                    MessageBox.Show("Error! Property Ao.Type : Get value (DirectMode) Out Of Range.", strErrTitle, MessageBoxButtons.OK)
                End If
            ElseIf Mode = enmTypeMode.Module_ Then
                If m_Type >= 0 And m_Type <= 4 Then
                    Type = m_Type
                Else
                    MessageBox.Show("Error! Property Ao.Type : Get value (Module) Out Of Range.", strErrTitle, MessageBoxButtons.OK)
                End If
            Else
                MessageBox.Show("Error! Property Ao.Type : Get Mode Parameter Incorrect.", strErrTitle, MessageBoxButtons.OK)
            End If
        End Get
        Set(ByVal Value As Byte)
            ' Display values 0 to 6 are accepted. Both 1 and 2 store Range0To5V, and both 5 and 6
            ' store Range4To20mA. For example, 4 becomes 3 (Range1To5V).
            If Mode = enmTypeMode.Display Then
                Select Case Value
                    Case 0, 1 : m_Type = Value
                    Case 2, 3, 4, 5 : m_Type = Value - 1
                    Case 6 : m_Type = Value - 2
                    Case Else
                        MessageBox.Show("Error! Property Ao.Type : Set value (DisplayMode) Out Of Range = " & Value.ToString, strErrTitle, MessageBoxButtons.OK)
                        ' Every rejected value or mode leaves m_Type unchanged.
                        Exit Property
                End Select
            ElseIf Mode = enmTypeMode.Direct Then
                If Value >= 0 And Value <= 4 Then
                    m_Type = Value
                Else
                    MessageBox.Show("Error! Property Ao.Type : Set value (DirectMode) Out Of Range = " & Value.ToString, strErrTitle, MessageBoxButtons.OK)
                    Exit Property
                End If
            ElseIf Mode = enmTypeMode.Module_ Then
                If Value >= 0 And Value <= 4 Then
                    m_Type = Value
                Else
                    MessageBox.Show("Error! Property Ao.Type : Set value (Module) Out Of Range = " & Value.ToString, strErrTitle, MessageBoxButtons.OK)
                    Exit Property
                End If
            Else
                MessageBox.Show("Error! Property Ao.Type : Set Mode Parameter Incorrect.", strErrTitle, MessageBoxButtons.OK)
                Exit Property
            End If
        End Set
    End Property
    '************************************************************************************************************************************************
    '   Module Name             :   TypeMode
    '   Variable Data Type      :   Byte(Integer)
    '   Function Description    :   Display form of Type, the index of the Ao type combo box
    '************************************************************************************************************************************************
    Public Property TypeMode() As Byte
        Get
            TypeMode = Type(enmTypeMode.Display)
        End Get
        Set(ByVal Value As Byte)
            Type(enmTypeMode.Display) = Value
        End Set
    End Property

    '************************************************************************************************************************************************
    '   Module Name             :   MaxOut 
    '   Variable Data Type      :   Single 
    '   Function Description    :   Max Rage Output of Ao Channel that user define for real working range by user
    '************************************************************************************************************************************************
    Public Property MaxOut() As Single
        Get
            MaxOut = m_MaxOut
        End Get
        Set(ByVal Value As Single)
            m_MaxOut = Value
        End Set
    End Property

    '************************************************************************************************************************************************
    '   Module Name             :   MinOut 
    '   Variable Data Type      :   Single 
    '   Function Description    :   Min Rage Output of Ao Channel that user define for real working range by user
    '************************************************************************************************************************************************
    Public Property MinOut() As Single
        Get
            MinOut = m_MinOut
        End Get
        Set(ByVal Value As Single)
            m_MinOut = Value
        End Set
    End Property

    '************************************************************************************************************************************************
    '   Module Name             :   MaxIn
    '   Variable Data Type      :   Single 
    '   Function Description    :   Value of Input Source at Max Reference of Ao
    '************************************************************************************************************************************************
    Public Property MaxIn() As Single
        Get
            MaxIn = m_MaxIn
        End Get
        Set(ByVal Value As Single)
            m_MaxIn = Value
        End Set
    End Property

    '************************************************************************************************************************************************
    '   Module Name             :   MinIn
    '   Variable Data Type      :   Single 
    '   Function Description    :   Value of Input Source at Min Reference of Ao
    '************************************************************************************************************************************************
    Public Property MinIn() As Single
        Get
            MinIn = m_MinIn
        End Get
        Set(ByVal Value As Single)
            m_MinIn = Value
        End Set
    End Property

    '************************************************************************************************************************************************
    '   Module Name             :   BaseMinOut 
    '   Variable Data Type      :   Single 
    '   Function Description    :   Default of Min Reference of Ao by type of output value
    '************************************************************************************************************************************************
    Public ReadOnly Property BaseMinOut() As Single
        Get
            ' This indexes the shared table by type, so it is valid only after a constructor has
            ' filled SelectAoCmb.
            BaseMinOut = SelectAoCmb(m_Type).min
        End Get
    End Property

    '************************************************************************************************************************************************
    '   Module Name             :   BaseMaxOut 
    '   Variable Data Type      :   Single 
    '   Function Description    :   Default of Max Reference of Ao by type of output value
    '************************************************************************************************************************************************
    Public ReadOnly Property BaseMaxOut() As Single
        Get
            BaseMaxOut = SelectAoCmb(m_Type).max
        End Get
    End Property


    '************************************************************************************************************************************************
    '   Module Name             :   Value 
    '   Variable Data Type      :   Single 
    '   Function Description    :   Value of Ao after scaling
    '************************************************************************************************************************************************
    Public Property Value() As Single
        Get
            Value = m_Value
        End Get
        Set(ByVal Value As Single)
            m_Value = Value
        End Set
    End Property

    '************************************************************************************************************************************************
    '   Module Name             :   Burn Out 
    '   Variable Data Type      :   Single 
    '   Function Description    :   Ao output value when lose communication with proccessor , as specify as Percent ( 0 - 100 ), Single value ( 0 - 100 of BaseMaxOut - 0 - 100% of BaseMinOut )
    '************************************************************************************************************************************************
    Public Property BurnOut(ByVal enmBurnType_ As enmBurnType) As Single
        Get
            ' The value is stored only as a percent of the MinOut..MaxOut span. With MinOut 4,
            ' MaxOut 20 and a stored 25, Single returns 16 * 0.25 + 4 = 8. An unknown mode returns
            ' 0.
            Select Case enmBurnType_
                Case enmBurnType.Percent : BurnOut = m_BurnOut
                Case enmBurnType.Single_ : BurnOut = ((m_MaxOut - m_MinOut) * (m_BurnOut / 100)) + m_MinOut
            End Select
        End Get
        Set(ByVal value As Single)
            ' Set MinOut and MaxOut before writing in Single mode, because the conversion uses the
            ' current span. Changing the span later moves the Single reading but keeps the
            ' percent.
            Select Case enmBurnType_
                Case enmBurnType.Percent
                    ' A percent outside 0..100 shows a message and keeps the old value.
                    If value >= 0 And value <= 100 Then
                        m_BurnOut = value
                    Else
                        MessageBox.Show("Error! Property BurnOut(Percent) : Value Out Of Range = " _
                                        & value.ToString & "%", strErrTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If
                Case enmBurnType.Single_
                    ' A zero-width span would divide by zero, so the stored percent becomes 0.
                    If m_MinOut = m_MaxOut Then
                        m_BurnOut = 0
                    ElseIf value >= m_MinOut And value <= m_MaxOut Then
                        ' Writing 8 with span 4..20 stores (4 / 16) * 100 = 25. CInt rounds to a
                        ' whole percent (to even on .5), so reading back in Single mode can differ
                        ' from the value written.
                        m_BurnOut = CInt(((value - m_MinOut) / (m_MaxOut - m_MinOut)) * 100)
                    Else
                        MessageBox.Show("Error! Property BurnOut(Single) : Value Out Of Range = " _
                                        & value.ToString(), strErrTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        ' After the message, an out-of-range value is clamped to 0 or 100 percent
                        ' instead of being rejected.
                        If value < m_MinOut Then
                            m_BurnOut = 0
                        ElseIf value > m_MaxOut Then
                            m_BurnOut = 100
                        End If
                    End If
            End Select
        End Set
    End Property

    '************************************************************************************************************************************************
    '   Module Name             :   Set Defult 
    '   Variable Data Type      :   - 
    '   Function Description    :   Set default parameters by dependent of SelectedIndex of Ao type .
    '************************************************************************************************************************************************
    Public Sub SetDefault(ByRef AiRef As clsAiData)
        ' m_Type must already hold the wanted range, because every default is looked up from
        ' SelectAoCmb(m_Type). AiRef must not be Nothing. Name is not reset.
        m_Unit = SelectAoCmb(m_Type).unit
        ' This goes through the Point setter. The table values of 0 and 3 pass its 0..4 check.
        Point = SelectAoCmb(m_Type).point
        MaxIn = AiRef.MaxScal
        MinIn = AiRef.MinScal
        ' The user range is reset to the full base range of the selected type. For example, 4-20mA
        ' gives 4 and 20.
        MaxOut = SelectAoCmb(m_Type).max
        MinOut = SelectAoCmb(m_Type).min
        Zero = 0
        Span = 0
        Bias = 0
        ' A 0 percent fallback means the output goes to MinOut when communication is lost.
        BurnOut(enmBurnType.Percent) = 0
    End Sub
    Protected ReadOnly Property MaxOutReal() As Single      ' Max Output Value after Calibration
        Get
            ' Span and Bias both shift the top of the range. MaxOut 20, Span 0.1 and Bias -0.05
            ' give 20.05.
            MaxOutReal = m_Span + m_Bias + m_MaxOut
        End Get
    End Property
    Protected ReadOnly Property MinOutReal() As Single      ' Min Output Value after Calibration
        Get
            ' Zero and Bias shift the bottom, so Bias moves both ends equally. MinOut 4, Zero 0.02
            ' and Bias -0.05 give 3.97.
            MinOutReal = m_Zero + m_Bias + m_MinOut
        End Get
    End Property
    Public ReadOnly Property TypeStr() As String            ' Output Type of Ao : String Format for reading only
        Get
            ' The enum name becomes the label. Range4To20mA gives "4-20mA", Range1To5V gives
            ' "1-5V", and NotUse stays "NotUse". An invalid type reads as 0 and so shows as
            ' NotUse.
            TypeStr = CType(Me.Type(enmTypeMode.Direct), enmAoType).ToString.Replace("Range", "").Replace("To", "-").TrimStart
        End Get
    End Property
    Public ReadOnly Property ValueStr() As String           ' Value of Ao : String Format for reading only
        Get
            ' 99999.0E+02 is 9,999,900. The test is exact equality on a Single, so only that exact
            ' value shows as "OVR" and the negative one as "UDR". Any other value, however large,
            ' is formatted as a number.
            If m_Value = 99999.0E+02 Then
                ValueStr = "OVR"
            ElseIf m_Value = -99999.0E+02 Then
                ValueStr = "UDR"
            Else
                ' The last FormatNumber argument turns off digit grouping, so large values carry
                ' no thousands separators.
                ValueStr = FormatNumber(m_Value, m_Point, TriState.UseDefault, TriState.UseDefault, TriState.False)
            End If
        End Get
    End Property
    Public ReadOnly Property MaxInStr(ByVal AiData As clsAiData) As String  ' String Format of  MaxIn Property
        Get
            ' MaxIn and MinIn are in the input channel's scale, so they use that channel's decimal
            ' places rather than m_Point.
            MaxInStr = FormatNumber(m_MaxIn, AiData.Point, TriState.UseDefault, TriState.UseDefault, TriState.False)
        End Get
    End Property
    Public ReadOnly Property MinInStr(ByVal AiData As clsAiData) As String  ' String Format of MinIn Property
        Get
            MinInStr = FormatNumber(m_MinIn, AiData.Point, TriState.UseDefault, TriState.UseDefault, TriState.False)
        End Get
    End Property
    Public ReadOnly Property MaxOutStr() As String
        Get
            MaxOutStr = FormatNumber(m_MaxOut, m_Point, TriState.UseDefault, TriState.UseDefault, TriState.False)
        End Get
    End Property
    Public ReadOnly Property MinOutStr() As String
        Get
            MinOutStr = FormatNumber(m_MinOut, m_Point, TriState.UseDefault, TriState.UseDefault, TriState.False)
        End Get
    End Property
End Class
