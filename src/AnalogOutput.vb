''' <summary>
''' Holds one analog output channel's settings on top of clsAoData and binds them to four
''' NumericUpDown controls and to an AnalogInput whose scale bounds limit MaxIn and MinIn. Setting
''' Type resets the channel through SetDefault. MaxIn, MinIn and SetDefault all reclamp values and
''' control ranges through UpdateRangeNudMaxInMinIn, so AiRef and DefineNud must be assigned before
''' any of them run. The Refresh subs push field values back into the controls. WrBeforeCal writes
''' the channel block at StartAddress+&amp;H20, IsSameAo reads it back with the same byte layout,
''' and ReadMonitorCal polls a live value from StartValueAddress.
''' </summary>
Public Class AnalogOutput
    Inherits clsAoData

    ''' <summary>
    ''' These control references stay Nothing until DefineNud runs, and every range or refresh
    ''' routine dereferences them.
    ''' </summary>
    Protected nudPoint As NumericUpDown
    Protected nudMaxIn As NumericUpDown
    Protected nudMinIn As NumericUpDown
    Protected nudBurn As NumericUpDown
    ''' <summary>
    ''' Source of the scale bounds (MaxScal, MinScal) and decimal places (Point) that MaxIn and
    ''' MinIn are held to; it is set through AiRef.
    ''' </summary>
    Protected m_Ai As AnalogInput
    ''' <summary>
    ''' Base of the configuration block; the span, zero and bias addresses and the IsSameAo read are
    ''' all offsets from it.
    ''' </summary>
    Private m_StartAddress As UInt16 = &H400       'as default
    '............................................................
    'Property StartValueAddress of Ao (Read Only)
    '............................................................
    Public ReadOnly Property StartValueAddressStr() As String
        Get
            Return UInt16ToHex(StartValueAddress, 4)
        End Get
    End Property
    Public Property StartValueAddress() As UInt16
        Get
            Return m_StartValueAddress
        End Get
        Set(ByVal value As UInt16)
            m_StartValueAddress = value
        End Set
    End Property
    ''' <summary>
    ''' Address of the live monitor value read by ReadMonitorCal, separate from the configuration
    ''' block.
    ''' </summary>
    Private m_StartValueAddress As UInt16 = &HA00
    '............................................................
    'Update Value and Point for monitor Value of Ao in frmCalAo
    '............................................................


    Public ReadOnly Property ValueOldPointStr() As String
        Get
            ' The two sentinel values are shown as text instead of a number; any other value is
            ' formatted normally.
            If m_Value = 9999900.0F Then Return "OVR"
            If m_Value = -9999900.0F Then Return "UDR"
            ' Uses the snapshot m_pointOld rather than Point, so the shown decimals change only
            ' after UpdatePointOld. The last argument turns off digit grouping, so 12345.6 with
            ' one point prints as "12345.6".
            Return FormatNumber(m_Value, m_pointOld, TriState.UseDefault, TriState.UseDefault, TriState.False)
        End Get
    End Property
    Private m_pointOld As Byte = 0
    Public ReadOnly Property OldPoint() As Byte
        Get
            Return m_pointOld
        End Get
    End Property
    ''' <summary>
    ''' Copies the current Point into the snapshot used by ValueOldPointStr and OldPoint.
    ''' </summary>
    Public Sub UpdatePointOld()
        m_pointOld = Point
    End Sub
    Public Property StartAddress() As UInt16
        Get
            Return m_StartAddress
        End Get
        Set(ByVal value As UInt16)
            m_StartAddress = value
        End Set
    End Property
    Public ReadOnly Property StartAddressStr() As String
        Get
            Return UInt16ToHex(m_StartAddress, 4)
        End Get
    End Property
    '....................................................
    'Constructor class
    '....................................................
    Public Sub New(ByVal Order As Byte)
        MyBase.New(Order)
    End Sub

    '...............................................
    'Couple Nud is use in comobox point, 
    'maxin and minin
    '...............................................
    Public Sub DefineNud(ByRef nudAoPoint As NumericUpDown, _
                  ByRef nudAoMaxIn As NumericUpDown, _
                  ByRef nudAoMinIn As NumericUpDown, _
                  ByRef nudAoBurn As NumericUpDown)

        nudPoint = nudAoPoint
        nudMaxIn = nudAoMaxIn
        nudMinIn = nudAoMinIn
        nudBurn = nudAoBurn

        ' Only three of the four controls get the "EndEdit" tag; the Refresh subs set the same
        ' three to "Edit" while they write a value.
        nudPoint.Tag = "EndEdit"
        nudMaxIn.Tag = "EndEdit"
        nudMinIn.Tag = "EndEdit"
    End Sub

    Public Property AiRef() As AnalogInput
        Get
            Return m_Ai
        End Get
        Set(ByVal value As AnalogInput)
            m_Ai = value
        End Set
    End Property
    Private ReadOnly Property BaseMaxIn() As Single
        Get
            ' Throws if AiRef has not been assigned; the same holds for BaseMinIn and BasePoint.
            Return m_Ai.MaxScal
        End Get
    End Property

    Private ReadOnly Property BaseMinIn() As Single
        Get
            Return m_Ai.MinScal
        End Get
    End Property
    Public Sub UpdateBasePoint()
        nudMaxIn.DecimalPlaces = BasePoint
        nudMinIn.DecimalPlaces = BasePoint
        ' Makes the spin step match the Ai decimal places: BasePoint 2 gives 1/100 = 0.01 per
        ' click.
        nudMaxIn.Increment = 1 / (10 ^ BasePoint)
        nudMinIn.Increment = 1 / (10 ^ BasePoint)
    End Sub

    '..................................................................
    'SubProgram Set Ao MaxIn and MinIn in range of Ai MaxScal MinScal
    '..................................................................
    Public Sub UpdateRangeNudMaxInMinIn()
        Dim sngMax As Single
        Dim sngMin As Single

        ' Orders the Ai bounds so a reversed scale still gives Minimum <= Maximum. Example:
        ' MaxScal 0 and MinScal 100 give sngMax 100 and sngMin 0.
        If BaseMaxIn >= BaseMinIn Then
            sngMax = BaseMaxIn
            sngMin = BaseMinIn
        Else
            sngMax = BaseMinIn
            sngMin = BaseMaxIn
        End If

        ' Both controls share the full Ai range; nothing here keeps MaxIn above MinIn.
        nudMaxIn.Maximum = sngMax
        nudMaxIn.Minimum = sngMin

        nudMinIn.Maximum = sngMax
        nudMinIn.Minimum = sngMin

        UpdateBasePoint()

        ' Clamps through the fields, not the properties, because the MaxIn and MinIn setters call
        ' this sub. Example: range 0..100 and MaxIn 150 leave m_MaxIn at 100.
        If MaxIn > sngMax Then
            m_MaxIn = sngMax
        ElseIf MaxIn < sngMin Then
            m_MaxIn = sngMin
        End If

        If MinIn < sngMin Then
            m_MinIn = sngMin
        ElseIf MinIn > sngMax Then
            m_MinIn = sngMax
        End If
    End Sub
    '..................................................................
    'Property Point of Analog Output (Decimal Places)
    '..................................................................
    Public Overrides Property Point() As Byte
        Get
            Return m_Point
        End Get
        Set(ByVal value As Byte)
            ' A Byte is never negative, so only the upper limit of 4 matters. An out-of-range
            ' value shows a message and leaves m_Point unchanged.
            If value >= 0 AndAlso value <= 4 Then
                m_Point = value
            Else
                MessageBox.Show("Error! Property Point : Value Out Of Range = " + value.ToString, strErrTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End Set
    End Property
    '..................................................................
    'Property Type of Analog Output (AoMultiCase)
    'Modify for Serial Read And Write Communication: Support
    '..................................................................
    Default Public Overrides Property Type(ByVal Mode As enmTypeMode) As Byte
        Get
            ' Display mode adds an offset to some types so they match a display numbering, and the
            ' setter below reverses it. On any failed branch the getter shows a message and, with
            ' no Return reached, yields 0.
            If Mode = enmTypeMode.Display Then
                Select Case m_Type
                    Case enmAoType.NotUse : Return m_Type
                    Case enmAoType.Range0To5V, enmAoType.Range0To10V, enmAoType.Range1To5V : Return m_Type + 1
                    Case enmAoType.Range4To20mA : Return m_Type + 2
                    Case Else
                        MessageBox.Show("Error! Property Ao.Type : Get value (ModuleDisplay) Out Of Range.", strErrTitle, MessageBoxButtons.OK)
                End Select
            ElseIf Mode = enmTypeMode.Direct Then
                If m_Type >= 0 And m_Type <= 4 Then
                    Return m_Type
                Else
                    MessageBox.Show("Error! Property Ao.Type : Get value (DirectMode) Out Of Range.", strErrTitle, MessageBoxButtons.OK)
                End If
            ElseIf Mode = enmTypeMode.Module_ Then
                If m_Type >= 0 And m_Type <= 4 Then
                    Return m_Type
                Else
                    MessageBox.Show("Error! Property Ao.Type : Get value (Module) Out Of Range.", strErrTitle, MessageBoxButtons.OK)
                End If
            Else
                MessageBox.Show("Error! Property Ao.Type : Get Mode Parameter Incorrect.", strErrTitle, MessageBoxButtons.OK)
            End If
        End Get
        Set(ByVal value As Byte)
            If Mode = enmTypeMode.Display Then
                Select Case value
                    ' Display values 2 to 5 shift down by one and 6 by two. Values above 6 show a
                    ' message and exit before SetDefault.
                    Case 0, 1 : m_Type = CType(value, enmAoType)
                    Case 2, 3, 4, 5 : m_Type = CType(value - 1, enmAoType)
                    Case 6 : m_Type = CType(value - 2, enmAoType)
                    Case Else
                        MessageBox.Show("Error! Property Ao.Type : Set value (DisplayMode) Out Of Range = " + value.ToString, strErrTitle, MessageBoxButtons.OK)
                        Exit Property
                End Select
            ElseIf Mode = enmTypeMode.Direct Then
                If value >= 0 And value <= 4 Then
                    m_Type = CType(value, enmAoType)
                Else
                    MessageBox.Show("Error! Property Ao.Type : Set value (DirectMode) Out Of Range = " + value.ToString, strErrTitle, MessageBoxButtons.OK)
                    Exit Property
                End If
            ElseIf Mode = enmTypeMode.Module_ Then
                If value >= 0 And value <= 4 Then
                    m_Type = CType(value, enmAoType)
                Else
                    MessageBox.Show("Error! Property Ao.Type : Set value (Module) Out Of Range = " + value.ToString, strErrTitle, MessageBoxButtons.OK)
                    Exit Property
                End If
            Else
                MessageBox.Show("Error! Property Ao.Type : Set Mode Parameter Incorrect.", strErrTitle, MessageBoxButtons.OK)
                Exit Property
            End If
            ' Reached only after a valid assignment, so every accepted type change resets unit,
            ' point, ranges, calibration and burnout to that type's defaults.
            SetDefault()
        End Set
    End Property
    
    '.......................................................................
    'Property public MaxIn and MinIn of Analog Output, MaxIn and MinIn
    'Scope in MaxScal and MinScal of Analog Input, It's use for Write Monitor
    '......................................................................
    Private ReadOnly Property BasePoint() As Byte
        Get
            Return m_Ai.Point
        End Get
    End Property
    Public Property MaxIn() As Single
        Get
            Return m_MaxIn
        End Get
        Set(ByVal value As Single)
            m_MaxIn = value
            ' Assigning stores the raw value first, then clamps it into the Ai range, so the
            ' getter can return a different number than was set.
            UpdateRangeNudMaxInMinIn()
        End Set
    End Property
    Public Property MinIn() As Single
        Get
            Return m_MinIn
        End Get
        Set(ByVal value As Single)
            m_MinIn = value
            UpdateRangeNudMaxInMinIn()
        End Set
    End Property
    Public ReadOnly Property MaxInStr() As String
        Get
            ' Uses the Ai's decimal places, not this channel's Point, to match the precision of
            ' the NumericUpDown controls.
            Return FormatNumber(m_MaxIn, BasePoint, TriState.UseDefault, TriState.UseDefault, TriState.False)
        End Get
    End Property
    Public ReadOnly Property MinInStr() As String
        Get
            Return FormatNumber(m_MinIn, BasePoint, TriState.UseDefault, TriState.UseDefault, TriState.False)
        End Get
    End Property
    '.......................................................................
    'Sub Refresh control in the datatabe (Refresh NumericUpDown to the datatable )
    '......................................................................

    Public Sub RefreshNudPoint()
        ' The Tag reads "Edit" only while Value is assigned, and Finally restores "EndEdit" even
        ' when the assignment throws.
        nudPoint.Tag = "Edit"

        Try
            ' NumericUpDown.Value throws when the value lies outside Minimum..Maximum, which the
            ' Catch reports as out of range.
            nudPoint.Value = CType(m_Point, Decimal)
        Catch ex As Exception
            MessageBox.Show("Error! Sub RefreshNudPoint : Set value Out Of Range.", strErrTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            nudPoint.Tag = "EndEdit"
        End Try

    End Sub
    Public Sub RefreshAllNud()
        ' Sets the control ranges only through the bound controls' current settings. MaxIn and
        ' MinIn succeed only if UpdateRangeNudMaxInMinIn has already matched the ranges to the
        ' values.
        RefreshNudPoint()
        RefreshNudMaxIn()
        RefreshNudMinIn()
        RefreshNudBurn()
    End Sub

    Public Sub RefreshNudMaxIn()
        nudMaxIn.Tag = "Edit"
        Try
            nudMaxIn.Value = CType(m_MaxIn, Decimal)
        Catch ex As Exception
            MessageBox.Show("Error! Sub RefreshNudMaxIn : Set value Out Of Range.", strErrTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            nudMaxIn.Tag = "EndEdit"
        End Try

    End Sub
    Public Sub RefreshNudMinIn()
        nudMinIn.Tag = "Edit"
        Try
            nudMinIn.Value = CType(m_MinIn, Decimal)
        Catch ex As Exception
            MessageBox.Show("Error! Sub RefreshNudMinIn : Set value Out Of Range.", strErrTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            nudMinIn.Tag = "EndEdit"
        End Try

    End Sub

    '....................................................................
    'Sub use for procedure Set default value for Input Data table.
    '....................................................................
    Public Sub RefreshNudBurn()
        ' Unlike the other Refresh subs, this one leaves the Tag untouched.
        Try
            nudBurn.Value = CType(m_BurnOut, Decimal)
        Catch ex As Exception
            MessageBox.Show("Error! Sub RefreshNudBurn : Set value Out Of Range.", strErrTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    Public Sub SetDefault()
        ' Unit, point and output range come from the per-type entry of SelectAoCmb for the current
        ' m_Type.
        m_Unit = SelectAoCmb(m_Type).unit
        Point = SelectAoCmb(m_Type).point
        ' Sets the control ranges before MaxIn and MinIn are assigned, so the setters clamp to the
        ' current Ai bounds.
        UpdateRangeNudMaxInMinIn()
        ' With a reversed Ai scale, MaxIn receives the smaller bound, since only clamping is
        ' applied and no swap.
        MaxIn = BaseMaxIn
        MinIn = BaseMinIn
        MaxOut = SelectAoCmb(m_Type).max
        MinOut = SelectAoCmb(m_Type).min

        Zero = 0
        Span = 0
        Bias = 0

        ' Burnout is reset in its percent form, while WrBeforeCal and IsSameAo use the Single_
        ' form.
        BurnOut(enmBurnType.Percent) = 0
        UpdateRangeNudMaxInMinIn()
    End Sub
    ''' <summary>
    ''' Takes the settings of SouceAo into this channel: the type first, since its setter resets the
    ''' defaults, then the rest.
    ''' </summary>
    Public Sub CloneDataAo(ByVal SouceAo As clsAoData)
        Type(enmTypeMode.Direct) = SouceAo.Type(enmTypeMode.Direct)
        Name = SouceAo.Name
        Unit = SouceAo.Unit
        Point = SouceAo.Point
        ' These go through this channel's setters, so copied input limits are clamped to this
        ' channel's Ai range and may differ from the source.
        MaxIn = SouceAo.MaxIn
        MinIn = SouceAo.MinIn
        MaxOut = SouceAo.MaxOut
        MinOut = SouceAo.MinOut
        BurnOut(enmBurnType.Percent) = SouceAo.BurnOut(enmBurnType.Percent)
        Span = SouceAo.Span
        Zero = SouceAo.Zero
        Bias = SouceAo.Bias
    End Sub
    ''' <summary>
    ''' Offsets 56, 60 and 64 are the span, zero and bias positions in the block that IsSameAo reads
    ''' from StartAddress.
    ''' </summary>
    Public Function AddressWrSpan() As String
        Dim _Address As UInt16 = CType(m_StartAddress + 56, UInt16)
        Return UShortToHex(_Address)
    End Function
    Public Function AddressWrZero() As String
        Dim _Address As UInt16 = CType(m_StartAddress + 60, UInt16)
        Return UShortToHex(_Address)
    End Function
    Public Function AddressWrBias() As String
        Dim _Address As UInt16 = CType(m_StartAddress + 64, UInt16)
        Return UShortToHex(_Address)
    End Function
    ''' <summary>
    ''' The parameter shadows the StartAddress property, so the address written here is the
    ''' caller's, not m_StartAddress.
    ''' </summary>
    Public Function WrBeforeCal(ByVal StartAddress As UInt16) As Boolean
        Try
            Dim strData As String = ""
            Dim strReturn As String = ""


            ' Layout from StartAddress+&H20 (byte 32): point and type (one byte each), two filler
            ' bytes, then eight singles. That is 1+1+2+32 = 36 bytes, matching the length "0024".
            strData = BytToHex(Point)
            strData += BytToHex(Type(enmTypeMode.Module_))
            strData += "FFFF"
            strData += SngToHex(MaxIn)
            strData += SngToHex(MinIn)
            strData += SngToHex(MaxOut)
            strData += SngToHex(MinOut)

            strData += SngToHex(BurnOut(enmBurnType.Single_))
            strData += SngToHex(Span)
            strData += SngToHex(Zero)
            strData += SngToHex(Bias)

            strReturn = frmMain.CropSendCommand("W", UInt16ToHex(CType(StartAddress + &H20, UInt16), 4) + "0024" _
                    + strData, &HFF)

            ' Only a literal "Fail" counts as failure. Any exception also yields False, so callers
            ' see just the Boolean.
            If strReturn = "Fail" Then Return False

            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    '..............................................................................
    'Use this function to update data "Value" for class by Communication 
    'in Tab - Calibration Section
    'Local Scan
    '..............................................................................

    Public Function ReadMonitorCal() As Boolean
        Try
            Dim strMonitor As String = ""
            ' Requests 4 bytes and decodes a single from offset 0. An empty reply is treated as a
            ' failed read and leaves Value unchanged.
            strMonitor = frmMain.SendCommandCal("R", StartValueAddressStr + "0004", -1, -1)
            If strMonitor <> "" Then
                Value = HexSubSng(strMonitor, 0, 4)
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            frmMain.ShowTssl("Error! Func ReadMonitor : " & ex.ToString)
            Return False
        End Try
    End Function
    Public Function IsSameAo(ByVal chkOnlySpZeBi As Boolean) As Boolean
        Dim _Data As String = ""
        Dim tType As Byte

        ' Reads &H44 = 68 bytes from the block start, enough to cover the bias single at bytes 64
        ' to 67.
        _Data = frmMain.SendCommand("R", StartAddressStr + "0044", -1, -1)
        If _Data = "" Then Return False

        ' The offsets mirror the WrBeforeCal layout: point 32, type 33, then singles at 36 through
        ' 64, four bytes apart.
        tType = HexSubInt(_Data, 33, 1)             'Start Write from byte 32
        Dim tPoint As Byte = HexSubInt(_Data, 32, 1)
        Dim tMaxIn As Single = HexSubSng(_Data, 36, 4)
        Dim tMinIn As Single = HexSubSng(_Data, 40, 4)
        Dim tMaxOut As Single = HexSubSng(_Data, 44, 4)
        Dim tMinOut As Single = HexSubSng(_Data, 48, 4)
        Dim tBurnOut As Single = HexSubSng(_Data, 52, 4)


        Dim tSpan As Single = HexSubSng(_Data, 56, 4)
        Dim tZero As Single = HexSubSng(_Data, 60, 4)
        Dim tBias As Single = HexSubSng(_Data, 64, 4)

        With Me
            ' In this mode only span, zero and bias are compared, for checking calibration alone.
            If chkOnlySpZeBi = True Then
                If tSpan = .Span AndAlso _
                        tZero = .Zero AndAlso _
                        tBias = .Bias Then Return True
                Return False
            End If

            ' All fields use exact equality, so any single differing value makes the channel count
            ' as different.
            If tType = .Type(enmTypeMode.Module_) AndAlso _
                tPoint = .Point AndAlso _
                tMaxIn = .MaxIn AndAlso _
                tMinIn = .MinIn AndAlso _
                tMaxOut = .MaxOut AndAlso _
                tMinOut = .MinOut AndAlso _
                tSpan = .Span AndAlso _
                tZero = .Zero AndAlso _
                tBias = .Bias AndAlso _
                tBurnOut = .BurnOut(enmBurnType.Single_) Then

                Return True
            End If
        End With
        Return False
    End Function
End Class
