''' <summary>
''' Models one analog input channel of a device and keeps its settings in step with the device and
''' with the analog outputs linked to it. Its Type property translates between three numberings of
''' the input type: Display, Direct (the stored value) and Module_ (the value sent to the device).
''' Any successful type change calls SetDefault, which reloads unit, decimals and ranges and clears
''' Zero, Span and Bias. Setting Point, MaxScal or MinScal walks the AosRef collection and tells
''' each AnalogOutput to update, so AosRef must be assigned before those setters, SetDefault or a
''' Type change run. Device traffic goes through frmMain: ReadMonitorCal reads the live value at
''' StartValueAddress, WrBeforeCal writes the settings block, and IsSameAi reads that block back
''' from StartAddress using the same byte offsets.
''' </summary>
Public Class AnalogInput
    Inherits clsAiData

#Region "READ MONITOR-CALIBRATION"
    '=== AnalogInput Slope ============================================
    Public ReadOnly Property StartValueAddressStr() As String
        Get
            ' Hex text of StartValueAddress with a width argument of 4, used as the address part
            ' of the read command in ReadMonitorCal.
            Return clsFunc.UInt16ToHex(StartValueAddress, 4)
        End Get
    End Property
    Public Property StartValueAddress() As UInt16
        Get
            Return m_StartValueAddress
        End Get
        Set(value As UInt16)
            m_StartValueAddress = value
        End Set
    End Property
    '------------------------
    Public ReadOnly Property ValueOldPointStr() As String
        Get
            ' The readings 9999900 and -9999900 are treated as over-range and under-range markers
            ' and shown as text instead of a number.
            If Me.m_Value = 9999900.0F Then Return "OVR"
            If Me.m_Value = -9999900.0F Then Return "UDR"

            ' Decimals come from m_pointOld rather than Point, so the shown reading keeps its old
            ' precision until UpdatePointOld is called. The last argument turns off digit
            ' grouping, so 1234.567 with m_pointOld = 2 gives "1234.57".
            Return FormatNumber(Me.m_Value, m_pointOld, , , TriState.False)
        End Get
    End Property

    ''' <summary>
    ''' Base address of this channel's settings block; the calibration writes and IsSameAi add fixed
    ''' offsets to it, e.g. the default &amp;H200 + 56 = &amp;H238 for Span.
    ''' </summary>
    Private m_StartAddress As UInt16 = &H200
    ''' <summary>
    ''' Decimal count used only by ValueOldPointStr; it starts at 0 and changes only through
    ''' UpdatePointOld.
    ''' </summary>
    Private m_pointOld As Byte = 0
    Public ReadOnly Property OldPoint As Byte
        Get
            Return m_pointOld
        End Get
    End Property
    ''' <summary>
    ''' Copies the current Point into the display precision; call it when a new decimal setting
    ''' should take effect on the shown reading.
    ''' </summary>
    Public Sub UpdatePointOld()
        m_pointOld = Point
    End Sub

    ''' <summary>
    ''' Address of the live reading read by ReadMonitorCal, separate from the settings block at
    ''' m_StartAddress.
    ''' </summary>
    Private m_StartValueAddress As UInt16 = &H100

    Public Property StartAddress() As UInt16
        Get
            Return m_StartAddress
        End Get
        Set(value As UInt16)
            m_StartAddress = value
        End Set
    End Property

#Region "For Input instead of Counts Literal"

    ''' <summary>
    ''' Requests 4 bytes ("0004") starting at StartValueAddress over the calibration channel and
    ''' decodes them from offset 0 as a Single into Value. An empty reply gives False; an exception
    ''' is reported in the status strip and also gives False, so callers only need the Boolean.
    ''' </summary>
    Public Function ReadMonitorCal() As Boolean
        Try
            Dim strRes As String = ""
            strRes = frmMain.SendCommandCal("R", StartValueAddressStr & "0004", -1, -1)
            If strRes <> "" Then
                Value = clsFunc.HexSubSng(strRes, 0, 4)
                Return True
            End If
            Return False
        Catch ex As Exception
            frmMain.ShowTssl("Error! Func ReadMonitor : " & ex.ToString)
            Return False
        End Try
    End Function

#End Region
#End Region
    'AnalogInput - AosRef
    Public m_colAo As Collection
    ''' <summary>
    ''' Every item must be an AnalogOutput, since the Point, MaxScal and MinScal setters cast each
    ''' element. While this is Nothing, those setters, and so SetDefault and the Type setter, throw
    ''' at the For Each.
    ''' </summary>
    Public Property AosRef As Collection
        Get
            Return m_colAo
        End Get
        Set(value As Collection)
            m_colAo = value
        End Set
    End Property

    'AnalogInput - Point NumericUpDown
    Protected nudPoint As NumericUpDown
    ''' <summary>
    ''' Keeps the control that shows this channel's decimals; its Tag starts as "EndEdit", the same
    ''' state RefreshNudPoint restores after writing to it.
    ''' </summary>
    Public Sub DefineNud(ByRef nudAiPoint As NumericUpDown)
        nudPoint = nudAiPoint
        nudPoint.Tag = "EndEdit"
    End Sub

    'AnalogInput - Define All
    Public Sub New(ByVal Order As Byte)
        ' Only passes Order to the base; AosRef and DefineNud must still be called before any
        ' setter that uses the output collection or the control.
        MyBase.New(Order)
    End Sub

    ''' <summary>
    ''' Takes the settings of SouceAi into this channel: the type first, since its setter resets the
    ''' defaults, then the rest.
    ''' </summary>
    Public Sub CloneDataAi(ByVal SouceAi As clsAiData)
        Type(enmTypeMode.Direct) = SouceAi.Type(enmTypeMode.Direct)
        Name = SouceAi.Name
        Unit = SouceAi.Unit
        Point = SouceAi.Point
        ' The input limits are written to the fields, not through MaxIn and MinIn, so their
        ' setters do not clear calibration. Span, Zero and Bias are copied last, after the Type
        ' setter's SetDefault has zeroed them.
        m_MaxIn = SouceAi.MaxIn
        m_MinIn = SouceAi.MinIn
        MaxScal = SouceAi.MaxScal
        MinScal = SouceAi.MinScal
        Span = SouceAi.Span
        Zero = SouceAi.Zero
        Bias = SouceAi.Bias
    End Sub

    'AnalogInput - MaxIn
    Public Overrides Property MaxIn As Single
        Get
            Return m_MaxIn
        End Get
        Set(value As Single)
            ' A change of input range makes the old calibration meaningless, so Zero, Span and
            ' Bias are cleared; MinIn does the same.
            m_MaxIn = value
            Me.m_Zero = 0 : Me.m_Span = 0 : Me.m_Bias = 0
        End Set
    End Property
    Public Overrides Property MinIn As Single
        Get
            Return m_MinIn
        End Get
        Set(value As Single)
            m_MinIn = value
            Me.m_Zero = 0 : Me.m_Span = 0 : Me.m_Bias = 0
        End Set
    End Property

    'AnalogInput - Point
    Public Overrides Property Point As Byte
        Get
            Return m_Point
        End Get
        Set(value As Byte)
            ' Only 0 to 4 decimals are accepted; the lower test always holds for a Byte. A
            ' rejected value shows a message box and changes neither m_Point nor the outputs.
            If Not (value >= 0 AndAlso value <= 4) Then
                MessageBox.Show("Error! Property Point : Value Out Of Range = " & value.ToString, "Error!  Obj Ai - " & frmMain.ProgramName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return
            End If
            m_Point = value
            ' Each linked output recomputes its own base decimals from the new Point.
            For Each objAo As AnalogOutput In m_colAo
                objAo.UpdateBasePoint()
            Next
        End Set
    End Property

    'AnalogInput - BasePoint
    Protected Overrides Property BasePoint As Byte
        Get
            Return m_BasePoint
        End Get
        Set(value As Byte)
            ' Same 0 to 4 range as Point, but no outputs are notified here.
            If Not (value >= 0 AndAlso value <= 4) Then
                MessageBox.Show("Error! Property m_BasePoint : Value Out Of Range = " & _
                                value.ToString, strErrTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return
            End If
            m_BasePoint = value
        End Set
    End Property

    'AnalogInput - Type
    Public Overrides Property Type(ByVal Mode As enmTypeMode) As Byte
        Get
            ' Display numbering shifts each group of types by a growing offset: thermocouples +1,
            ' resistance sensors +2, ohm ranges +3, voltage ranges +4 and current ranges +5, with
            ' NotUse unchanged. A type outside every case shows a message and falls through to
            ' Return 0.
            If Mode = enmTypeMode.Display Then
                Select Case m_Type
                    Case enmAiType.NotUse
                        Return CByte(m_Type)
                    Case enmAiType.TC_Type_B, enmAiType.TC_Type_E, _
                        enmAiType.TC_Type_J, enmAiType.TC_Type_K, enmAiType.TC_Type_R, _
                        enmAiType.TC_Type_S, enmAiType.TC_Type_T
                        Return CByte(m_Type + 1)
                    Case enmAiType.Pt_100, enmAiType.Pt_1000, enmAiType.Cu_10
                        Return CByte(m_Type + 2)
                    Case enmAiType._0q600_Ohm, enmAiType._0q1200_Ohm, enmAiType._0q4000_Ohm
                        Return CByte(m_Type + 3)
                    Case enmAiType._0q10V, enmAiType._0q15V, enmAiType._0q150mV, _
                        enmAiType._0q1V, enmAiType._0q30V, enmAiType._0q5V, _
                        enmAiType._0q80mV
                        Return CByte(m_Type + 4)
                    Case enmAiType._4q20mA, enmAiType._0q20mA, enmAiType._0q40mA
                        Return CByte(m_Type + 5)
                    Case Else
                        MessageBox.Show("Error! Property Ai.Type : Get value (ModuleDisplay) Out Of Range.", strErrTitle, _
                                        MessageBoxButtons.OK)

                End Select
            ElseIf Mode = enmTypeMode.Direct Then
                ' Direct mode returns the stored enum value unchanged, accepting 0 to 23.
                If m_Type >= 0 And m_Type <= 23 Then
                    Return CByte(m_Type)
                Else
                    MessageBox.Show("Error! Property Ai.Type : Get value (DirectMode) Out Of Range.", strErrTitle, _
                                      MessageBoxButtons.OK)
                End If

            ElseIf Mode = enmTypeMode.Module_ Then
                ' Module_ numbering is the code written to the device in WrBeforeCal and compared
                ' in IsSameAi. Voltage types use three different offsets (+26, +25, +28), so the
                ' Set branch lists them separately to invert them; for example, code 46 maps back
                ' to _0q10V.
                Select Case m_Type
                    Case enmAiType.NotUse, enmAiType.TC_Type_B, enmAiType.TC_Type_E, _
                        enmAiType.TC_Type_J, enmAiType.TC_Type_K, enmAiType.TC_Type_R, _
                        enmAiType.TC_Type_S, enmAiType.TC_Type_T
                        Return CByte(m_Type)
                    Case enmAiType.Pt_100, enmAiType.Pt_1000, enmAiType.Cu_10
                        Return CByte(m_Type + 12)
                    Case enmAiType._0q600_Ohm, enmAiType._0q1200_Ohm, enmAiType._0q4000_Ohm
                        Return CByte(m_Type + 19)
                    Case enmAiType._0q150mV, enmAiType._0q1V, enmAiType._0q5V, enmAiType._0q80mV
                        Return CByte(m_Type + 26)
                    Case enmAiType._0q15V, enmAiType._0q30V
                        Return CByte(m_Type + 25)
                    Case enmAiType._0q10V
                        Return CByte(m_Type + 28)
                    Case enmAiType._4q20mA, enmAiType._0q20mA, enmAiType._0q40mA
                        Return CByte(m_Type + 39)
                    Case Else
                        MessageBox.Show("Error! Property Ai.Type : Get value (ModuleMode) Out Of Range.", strErrTitle, _
                                   MessageBoxButtons.OK)
                End Select
            Else
                MessageBox.Show("Error! Property Ai.Type : Get Mode Parameter Incorrect.", strErrTitle, _
                           MessageBoxButtons.OK)
            End If
            ' Reached only after an error message. Callers cannot tell this 0 from a valid code 0.
            Return 0
        End Get
        Set(value As Byte)
            ' Each branch inverts the matching Get branch; for example, a Module_ code of 21
            ' becomes enum value 9 (21 − 12). A value outside the listed ranges, or an unknown
            ' mode, shows a message and returns before SetDefault, leaving the type and settings
            ' unchanged.
            If Mode = enmTypeMode.Display Then
                Select Case value
                    Case 0, 1
                        m_Type = CType(value, enmAiType)
                    Case 2 To 9
                        m_Type = CType(CByte(value - 1), enmAiType)
                    Case 10 To 13
                        m_Type = CType(CByte(value - 2), enmAiType)
                    Case 14 To 17
                        m_Type = CType(CByte(value - 3), enmAiType)
                    Case 18 To 25
                        m_Type = CType(CByte(value - 4), enmAiType)
                    Case 26 To 28
                        m_Type = CType(CByte(value - 5), enmAiType)
                    Case Else
                        MessageBox.Show("Error! Property Ai.Type : Set value (DisplayMode) Out Of Range = " & value.ToString, strErrTitle, _
                                    MessageBoxButtons.OK)
                        Return
                End Select
            ElseIf Mode = enmTypeMode.Direct Then
                If value >= 0 And value <= 23 Then
                    m_Type = CType(value, enmAiType)
                Else
                    MessageBox.Show("Error! Property Ai.Type : Set value (DirectMode) Out Of Range = " & value.ToString, strErrTitle, _
                                      MessageBoxButtons.OK)
                    Return
                End If
            ElseIf Mode = enmTypeMode.Module_ Then
                Select Case value
                    Case 0 To 7
                        m_Type = CType(value, enmAiType)
                    Case 20 To 22
                        m_Type = CType(CByte(value - 12), enmAiType)
                    Case 30 To 32
                        m_Type = CType(CByte(value - 19), enmAiType)
                    Case 40 To 43
                        m_Type = CType(CByte(value - 26), enmAiType)
                    Case 46
                        m_Type = enmAiType._0q10V
                    Case 44 To 45
                        m_Type = CType(CByte(value - 25), enmAiType)
                    Case 60 To 62
                        m_Type = CType(CByte(value - 39), enmAiType)
                    Case Else
                        MessageBox.Show("Error! Property Ai.Type : Set value (ModuleMode) Out Of Range = " & value.ToString, strErrTitle, _
                                        MessageBoxButtons.OK)
                        Return
                End Select

            Else
                MessageBox.Show("Error! Property Ai.Type : Set Mode Parameter Incorrect.", strErrTitle, _
                           MessageBoxButtons.OK)
                Return
            End If
            ' Reached only after a valid type was stored. It resets unit, decimals, ranges and
            ' calibration to that type's defaults and, through the Point and scale setters,
            ' updates the linked outputs.
            Me.SetDefault()
        End Set
    End Property

    'AnalogInput - MaxScal
    Public Overrides Property MaxScal As Single
        Get
            Return m_MaxScal
        End Get
        Set(value As Single)
            ' Linked outputs bound their input spin boxes by the scaled range, so they are
            ' refreshed after each change; MinScal does the same.
            m_MaxScal = value
            For Each objAo As AnalogOutput In m_colAo
                objAo.UpdateRangeNudMaxInMinIn()
            Next
        End Set
    End Property
    Public Overrides Property MinScal As Single
        Get
            Return m_MinScal
        End Get
        Set(value As Single)
            m_MinScal = value
            For Each objAo As AnalogOutput In m_colAo
                objAo.UpdateRangeNudMaxInMinIn()
            Next
        End Set
    End Property

    'AnalogInput - Display
    Public Sub RefreshNudPoint()
        ' Tag is "Edit" during the programmatic write and is put back to "EndEdit" in Finally. It
        ' is restored even when m_Point lies outside the control's Minimum/Maximum and the
        ' assignment throws.
        nudPoint.Tag = "Edit"
        Try
            nudPoint.Value = CDec(m_Point)
        Catch ex As Exception
            MessageBox.Show("Error! Sub RefreshNudPoint : Set value Out Of Range.", strErrTitle, _
                MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            nudPoint.Tag = "EndEdit"
        End Try
    End Sub

    Public Sub RefreshAllNud()
        RefreshNudPoint()
    End Sub

    '-- AnalogInput Calibration----------------------------------------------------------------------
    Public Function AddressWrSpan() As String
        Dim lngTmp As UInt16
        ' The Span register sits 56 bytes past the block start, matching the second write in
        ' WrBeforeCal and the offset parsed in IsSameAi; Zero is at +60 and Bias at +64. CUShort
        ' throws OverflowException if the sum passes 65535.
        lngTmp = CUShort(m_StartAddress + 56)
        Return clsFunc.UShortToHex(lngTmp)
    End Function
    Public Function AddressWrZero() As String
        Dim lngTmp As UInt16
        lngTmp = CUShort(m_StartAddress + 60)
        Return clsFunc.UShortToHex(lngTmp)
    End Function
    Public Function AddressWrBias() As String
        Dim lngTmp As UInt16
        lngTmp = CUShort(m_StartAddress + 64)
        Return clsFunc.UShortToHex(lngTmp)
    End Function

#Region "---- Write AnalogInput"
    Public Overrides Sub SetDefault()
        ' Current-input types, whose enum values lie from _4q20mA to _0q40mA, get a 250
        ' terminating resistance; all other types get 0.
        If m_Type >= enmAiType._4q20mA And m_Type <= enmAiType._0q40mA Then
            m_Rterminator = 250.0F
        Else
            m_Rterminator = 0
        End If
        ' All defaults come from the SelectAiCmb entry for the current type. Point and the scale
        ' limits go through their setters, so outputs are notified, while the input limits go
        ' straight to the fields and calibration is cleared once at the end.
        m_Unit = clsAiData.SelectAiCmb(m_Type).unit
        Point = clsAiData.SelectAiCmb(m_Type).point
        BasePoint = clsAiData.SelectAiCmb(m_Type).point
        m_MaxIn = clsAiData.SelectAiCmb(m_Type).max
        m_MinIn = clsAiData.SelectAiCmb(m_Type).min
        MaxScal = clsAiData.SelectAiCmb(m_Type).max
        MinScal = clsAiData.SelectAiCmb(m_Type).min
        Me.m_Zero = 0 : Me.m_Span = 0 : Me.m_Bias = 0
    End Sub

    ''' <summary>
    ''' Uses the StartAddress argument, which hides the property of the same name, so the caller
    ''' chooses the block. The first write sends 0x14 = 20 bytes at +32: Point (1), the Module_ type
    ''' code (1), FFFF (2) and four Singles (16). The second sends 0x0C = 12 bytes at +56: Span,
    ''' Zero and Bias.
    ''' </summary>
    Public Function WrBeforeCal(ByVal StartAddress As UInt16) As Boolean
        Try
            Dim strCmd As String = ""
            Dim strData As String = ""

            With frmMain
                strData = clsFunc.BytToHex(Me.Point)
                strData &= clsFunc.BytToHex(Me.Type(enmTypeMode.Module_))
                strData &= "FFFF"
                strData &= clsFunc.SngToHex(MaxIn)
                strData &= clsFunc.SngToHex(MinIn)
                strData &= clsFunc.SngToHex(MaxScal)
                strData &= clsFunc.SngToHex(MinScal)

                If .CropSendCommand("W", clsFunc.UInt16ToHex(CUShort(StartAddress + 32), 4) & "0014" & strData, 255) = "Fail" Then _
                    Return False

                strData = clsFunc.SngToHex(Me.Span)
                strData &= clsFunc.SngToHex(Me.Zero)
                strData &= clsFunc.SngToHex(Me.Bias)

                ' If this write fails, the first write has already been applied to the device.
                If .CropSendCommand("W", clsFunc.UInt16ToHex(CUShort(StartAddress + 56), 4) & "000C" & strData, 255) = "Fail" Then _
                    Return False
            End With
            Return True
        Catch ex As Exception
            ' Any exception, including overflow of an address sum, returns False without a
            ' message.
            Return False
        End Try
    End Function
#End Region

    ''' <summary>
    ''' Same hex form as StartValueAddressStr but for m_StartAddress, used as the address in
    ''' IsSameAi's read.
    ''' </summary>
    Public ReadOnly Property StartAddressStr() As String
        Get
            Return clsFunc.UInt16ToHex(m_StartAddress, 4)
        End Get
    End Property

#Region "Direct Command"
    ''' <summary>
    ''' Reads 0x44 = 68 bytes from the block start, enough to reach Bias at offsets 64 to 67, and
    ''' decodes fields at the offsets WrBeforeCal writes. With chkOnlySpZeBi, only Span, Zero and
    ''' Bias are compared; otherwise the type code, Point, the four limits and the calibration must
    ''' all match. Singles are compared exactly, and an empty reply gives False.
    ''' </summary>
    Public Function IsSameAi(ByVal chkOnlySpZeBi As Boolean) As Boolean
        Dim bytPoint As Byte, bytType As Byte
        Dim sngMaxIn As Single, sngMinIn As Single, sngMaxScal As Single, sngMinScal As Single
        Dim sngSpan As Single, sngZero As Single, sngBias As Single, sngRiCal As Single
        Dim strCmd As String = ""
        strCmd = frmMain.SendCommand("R", StartAddressStr & "0044", -1, -1)
        If strCmd = "" Then
            Return False
        End If
        ' Type is the byte at offset 33 and Point the one at 32, the same order in which
        ' WrBeforeCal writes them.
        bytType = CByte(clsFunc.HexSubInt(strCmd, 33, 1))
        bytPoint = CByte(clsFunc.HexSubInt(strCmd, 32, 1))
        sngMaxIn = clsFunc.HexSubSng(strCmd, 36, 4)
        sngMinIn = clsFunc.HexSubSng(strCmd, 40, 4)
        sngMaxScal = clsFunc.HexSubSng(strCmd, 44, 4)
        sngMinScal = clsFunc.HexSubSng(strCmd, 48, 4)
        sngSpan = clsFunc.HexSubSng(strCmd, 56, 4)
        sngZero = clsFunc.HexSubSng(strCmd, 60, 4)
        sngBias = clsFunc.HexSubSng(strCmd, 64, 4)
        sngRiCal = clsFunc.HexSubSng(strCmd, 52, 4)

        With Me
            If chkOnlySpZeBi Then
                If sngSpan = .Span AndAlso sngZero = .Zero AndAlso sngBias = .Bias Then Return True
                Return False
            End If
            If bytType = .Type(enmTypeMode.Module_) AndAlso bytPoint = .Point AndAlso _
              sngMaxIn = .MaxIn AndAlso sngMinIn = .MinIn AndAlso sngMaxScal = .MaxScal AndAlso sngMinScal = .MinScal _
              AndAlso sngSpan = .Span AndAlso sngZero = .Zero AndAlso sngBias = .Bias Then Return True
            Return False
        End With
    End Function
#End Region

End Class
