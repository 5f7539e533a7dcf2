''' <summary>
''' Calibration dialog for one analog output. Each bias, zero or span edit is written to the device
''' at once, and closing commits the settings to flash.
''' </summary>
Public Class frmAoCalibrate

    Private m_AoRef As AnalogOutput

    Private strErrTitle As String = "Ao Calibrate - " + frmMain.ProgramName

    Private Sub frmAoCalibrate_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        With m_AoRef
            lblType.Text = .TypeStr

            ' Add event control to prevent above variable inside control event

            ' Prevent show change value when assign value to nud control
            nudZero.Tag = "Edit"
            nudSpan.Tag = "Edit"
            nudBias.Tag = "Edit"

            Call RefreshNudZeSpBi()

            nudZero.Tag = "EndEdit"
            nudSpan.Tag = "EndEdit"
            nudBias.Tag = "EndEdit"

            ' Prevent show change value when assign value to nud control
            nudInc.Tag = "Edit"

            nudInc.DecimalPlaces = .BasePointRdOnly
            nudBias.DecimalPlaces = .BasePointRdOnly
            nudSpan.DecimalPlaces = .BasePointRdOnly
            nudZero.DecimalPlaces = .BasePointRdOnly

            ' inc/de value changed when set Digit 2009 Jun 18
            nudInc.Increment = 1 / (10 ^ .BasePointRdOnly)
            ' The step starts at one unit of the last shown digit, e.g. BasePointRdOnly 2 gives 1
            ' / 10^2 = 0.01. nudInc_ValueChanged is suppressed here, so the three increments are
            ' copied just below.
            nudInc.Value = nudInc.Increment

            nudBias.Increment = nudInc.Value
            nudSpan.Increment = nudInc.Value
            nudZero.Increment = nudInc.Value

            nudInc.Tag = "EndEdit"

            tmrValue.Enabled = True
        End With
    End Sub

    Public Sub RefreshNudZeSpBi()
        Call RefreshNudZero()
        Call RefreshNudSpan()
        Call RefreshNudBias()
    End Sub

    Public Sub RefreshNudZero()
        ' Add event control to prevent above variable inside control event
        nudZero.Tag = "Edit"

        Try
            ' NumericUpDown.Value throws if the device value is outside Minimum..Maximum. The
            ' control then keeps its old value, and Finally still clears the guard.
            nudZero.Value = m_AoRef.Zero
        Catch ex As Exception
            MessageBox.Show("Error! Sub RefreshNudZero : Set value Out Of Range.", strErrTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            nudZero.Tag = "EndEdit"
        End Try
    End Sub

    Public Sub RefreshNudSpan()
        ' Add event control to prevent above variable inside control event
        nudSpan.Tag = "Edit"

        Try
            nudSpan.Value = m_AoRef.Span
        Catch ex As Exception
            MessageBox.Show("Error! Sub RefreshNudSpan : Set value Out Of Range.", strErrTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            nudSpan.Tag = "EndEdit"
        End Try
    End Sub

    Public Sub RefreshNudBias()
        ' Add event control to prevent above variable inside control event
        nudBias.Tag = "Edit"

        Try
            nudBias.Value = m_AoRef.Bias
        Catch ex As Exception
            MessageBox.Show("Error! Sub RefreshNudBias : Set value Out Of Range.", strErrTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            nudBias.Tag = "EndEdit"
        End Try
    End Sub

    ''' <summary>
    ''' Refreshing from m_AoRef sets Value in code, which raises ValueChanged. The "Edit" tag makes
    ''' this handler skip it, so a reload is never written back to the device.
    ''' </summary>
    Private Sub nudZero_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudZero.ValueChanged
        ' Add tag flag to prevent update field when refresh value set by code 
        If nudZero.Tag = "Edit" Then Exit Sub

        Try
            ' Input stays disabled while the write is in flight. Finally re-enables it even when
            ' the command throws.
            Me.Enabled = False

            ' Write zero
            Dim strRet As String = ""
            With m_AoRef
                strRet = frmMain.SendCommandCal("W", .AddressWrZero() & "0004" & clsFunc.SngToHex(CSng(nudZero.Value)), -1, 200)
                ' m_AoRef.Zero is updated only after the device answers "OK". Otherwise
                ' RefreshNudZero puts the control back to the last accepted value, guarded so
                ' nothing is re-sent.
                If strRet = "OK" Then
                    .Zero = CSng(nudZero.Value)

                    ' The timer is stopped so no periodic read runs during the 300 ms wait. The
                    ' direct tick call then shows the value after the new setting.
                    tmrValue.Enabled = False
                    ' Wait for value update
                    frmMain.Delay(300, False)
                    tmrValue_Tick(Nothing, Nothing)
                    tmrValue.Enabled = True
                Else
                    RefreshNudZero()
                End If
            End With
        Catch ex As Exception
            ShowTssl("Error! " & ex.ToString)
        Finally
            Me.Enabled = True
        End Try
    End Sub

    Private Sub nudSpan_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudSpan.ValueChanged
        ' Add tag flag to prevent update field when refresh value set by code 
        If nudSpan.Tag = "Edit" Then Exit Sub

        Try
            Me.Enabled = False

            ' Write span
            Dim strRet As String = ""
            With m_AoRef
                strRet = frmMain.SendCommandCal("W", .AddressWrSpan() & "0004" & clsFunc.SngToHex(CSng(nudSpan.Value)), -1, 200)
                If strRet = "OK" Then
                    .Span = CSng(nudSpan.Value)

                    tmrValue.Enabled = False
                    ' Wait for value update
                    frmMain.Delay(300, False)
                    tmrValue_Tick(Nothing, Nothing)
                    tmrValue.Enabled = True
                Else
                    RefreshNudSpan()
                End If
            End With
        Catch ex As Exception
            ShowTssl("Error! " & ex.ToString)
        Finally
            Me.Enabled = True
        End Try
    End Sub

    Private Sub nudBias_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudBias.ValueChanged
        ' Add tag flag to prevent update field when refresh value set by code 
        If nudBias.Tag = "Edit" Then Exit Sub

        Try
            Me.Enabled = False

            ' Write bias
            Dim strRet As String = ""
            With m_AoRef
                strRet = frmMain.SendCommandCal("W", .AddressWrBias() & "0004" & clsFunc.SngToHex(CSng(nudBias.Value)), -1, 200)
                If strRet = "OK" Then
                    .Bias = CSng(nudBias.Value)

                    tmrValue.Enabled = False
                    ' Wait for value update
                    frmMain.Delay(300, False)
                    tmrValue_Tick(Nothing, Nothing)
                    tmrValue.Enabled = True
                Else
                    RefreshNudBias()
                End If
            End With
        Catch ex As Exception
            ShowTssl("Error! " & ex.ToString)
        Finally
            Me.Enabled = True
        End Try
    End Sub

    Public Sub ShowTssl(ByVal strDisplay As String)
        ' To reset the 2 sec. between 1's display message
        tmrClr.Enabled = False

        ToolStripStatusLabel3.Text = strDisplay

        ' 2 sec. reset
        tmrClr.Enabled = True

    End Sub

    Private Sub tmrClr_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrClr.Tick
        ToolStripStatusLabel3.Text = ""
        tmrClr.Enabled = False
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        btnClose.Enabled = False
        Try
            ' Monitor reads are stopped so they do not interleave with the commit and its check.
            tmrValue.Enabled = False

            Dim strRet As String
            strRet = frmMain.SendCommand("W", "0000000155", -1, 1000)
            ' Success needs both the write answered "OK" and the read-back returning "AA". Any
            ' other outcome reports failure.
            If strRet = "OK" Then
                'Commited... must check if the flash memory is write successfull or not by checking register complete bit
                strRet = frmMain.SendCommand("R", "00000001", -1, 1000)
                If strRet = "AA" Then
                    frmMain.ShowTssl("Save Setting OK")
                    Me.Close()
                    Exit Sub
                End If
            End If

            frmMain.ShowTssl("Save Setting Not Successful")
            Me.Close()

        Catch ex As Exception

        Finally
            ' The form closes whether or not the commit succeeded, also after an exception.
            btnClose.Enabled = True
            Me.Close()
        End Try
    End Sub

    ''' <summary>
    ''' This is also called directly with Nothing arguments, which it does not use.
    ''' </summary>
    Private Sub tmrValue_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrValue.Tick
        With Me
            If m_AoRef.ReadMonitorCal() Then
                .txtValue.Text = m_AoRef.ValueStr
            Else
                txtValue.Text = " - "
            End If
        End With
    End Sub

    ' inc/de value changed when set Digit 2009 Jun 18
    Private Sub nudInc_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudInc.ValueChanged
        If nudInc.Tag = "Edit" Then Exit Sub

        nudBias.Increment = nudInc.Value
        nudSpan.Increment = nudInc.Value
        nudZero.Increment = nudInc.Value

    End Sub

    ''' <summary>
    ''' Load reads m_AoRef, so AoRef must be set before the form is shown.
    ''' </summary>
    Public Sub New(ByRef AoRef As AnalogOutput)
        InitializeComponent()

        m_AoRef = AoRef
    End Sub

End Class
