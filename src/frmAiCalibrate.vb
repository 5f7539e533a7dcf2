''' <summary>
''' Calibration dialog for one analog input. Load fills the zero, span and bias boxes from the input
''' given to the constructor and starts a timer that keeps reading and showing the live value. Each
''' change the user makes to a box writes that value to the device through frmMain. It then updates
''' the cached value on frmMain.data.Ai and refreshes the reading at once. A Tag of "Edit" on a box
''' marks a value the code set itself, so its ValueChanged handler skips the device write. Closing
''' sends a save command and checks a read-back before reporting the result.
''' </summary>
Public Class frmAiCalibrate

    ''' <summary>
    ''' Input whose Zero, Span, Bias, TypeStr and BasePointRdOnly fill the controls; the Refresh
    ''' methods read from it.
    ''' </summary>
    Private m_AiRef As AnalogInput
    ''' <summary>
    ''' Title for the out-of-range message boxes.
    ''' </summary>
    Private strErrTitle As String = "Ai Calibrate - " & frmMain.ProgramName

    Private Sub frmAiCalibrate_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        With m_AiRef
            lblType.Text = .TypeStr

            ' The values set during load must not be sent back to the device, so the handlers are
            ' held off until the tags return to "EndEdit".
            nudZero.Tag = "Edit"
            nudSpan.Tag = "Edit"
            nudBias.Tag = "Edit"
            RefreshNudZeSpBi()
            nudZero.Tag = "EndEdit"
            nudSpan.Tag = "EndEdit"
            nudBias.Tag = "EndEdit"

            nudInc.Tag = "Edit"
            nudInc.DecimalPlaces = .BasePointRdOnly
            nudBias.DecimalPlaces = .BasePointRdOnly
            nudSpan.DecimalPlaces = .BasePointRdOnly
            nudZero.DecimalPlaces = .BasePointRdOnly

            ' One step in the last shown decimal place; for example, BasePointRdOnly = 2 gives 1 /
            ' 10^2 = 0.01.
            nudInc.Increment = CDec(1 / (10 ^ .BasePointRdOnly))
            ' nudInc is still tagged "Edit", so this starting step is not yet passed on by its
            ' handler and is copied to the three boxes below instead.
            nudInc.Value = nudInc.Increment
            nudBias.Increment = nudInc.Value
            nudSpan.Increment = nudInc.Value
            nudZero.Increment = nudInc.Value
            nudInc.Tag = "EndEdit"
            tmrValue.Enabled = True
        End With

    End Sub
    ''' <summary>
    ''' Reloads all three boxes from m_AiRef; each one arms its own guard.
    ''' </summary>
    Public Sub RefreshNudZeSpBi()
        RefreshNudZero()
        RefreshNudSpan()
        RefreshNudBias()
    End Sub

    Private Sub nudZero_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudZero.ValueChanged

        ' Skips values that the code set itself (Load or a Refresh method).
        If nudZero.Tag = "Edit" Then Exit Sub

        Try
            ' Disabling the form blocks further edits while the write and delay run; Finally
            ' enables it again even after an exception.
            Me.Enabled = False

            Dim Ai As AnalogInput = frmMain.data.Ai

            Dim strRes As String = ""
            ' The payload is the zero write address, then "0004", then the value as the hex form
            ' of a Single.
            strRes = frmMain.SendCommandCal("W", Ai.AddressWrZero() & "0004" & clsFunc.SngToHex(CSng(nudZero.Value)), -1, 200)
            ' The cached Zero is changed only when the device answers "OK"; any other reply puts
            ' the box back to m_AiRef.Zero.
            If strRes = "OK" Then
                Ai.Zero = CSng(nudZero.Value)
                ' Pauses polling, waits, then does one read at once so the display shows the
                ' effect of the new calibration before polling resumes.
                tmrValue.Enabled = False
                frmMain.Delay(300, False)
                tmrValue_Tick(Nothing, Nothing)
                tmrValue.Enabled = True
            Else
                RefreshNudZero()
            End If
            Ai = Nothing

        Catch ex As Exception
            ShowTssl("Error! " & ex.ToString)
        Finally
            Me.Enabled = True
        End Try

    End Sub

    Private Sub nudSpan_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudSpan.ValueChanged

        ' Same write, confirm and re-read sequence as the zero handler, for span.
        If nudSpan.Tag = "Edit" Then Exit Sub

        Try
            Me.Enabled = False

            Dim Ai As AnalogInput = frmMain.data.Ai

            Dim strRes As String = ""
            strRes = frmMain.SendCommandCal("W", Ai.AddressWrSpan() & "0004" & clsFunc.SngToHex(CSng(nudSpan.Value)), -1, 200)
            If strRes = "OK" Then
                Ai.Span = CSng(nudSpan.Value)
                tmrValue.Enabled = False
                frmMain.Delay(300, False)
                tmrValue_Tick(Nothing, Nothing)
                tmrValue.Enabled = True
            Else
                RefreshNudSpan()
            End If
            Ai = Nothing

        Catch ex As Exception
            ShowTssl("Error! " & ex.ToString)
        Finally
            Me.Enabled = True
        End Try

    End Sub

    Private Sub nudBias_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudBias.ValueChanged

        ' Same sequence as the zero handler, for bias.
        If nudBias.Tag = "Edit" Then Exit Sub

        Try
            Me.Enabled = False

            Dim Ai As AnalogInput = frmMain.data.Ai

            Dim strRes As String = ""
            strRes = frmMain.SendCommandCal("W", Ai.AddressWrBias() & "0004" & clsFunc.SngToHex(CSng(nudBias.Value)), -1, 200)
            If strRes = "OK" Then
                Ai.Bias = CSng(nudBias.Value)
                tmrValue.Enabled = False
                frmMain.Delay(300, False)
                tmrValue_Tick(Nothing, Nothing)
                tmrValue.Enabled = True
            Else
                RefreshNudBias()
            End If
            Ai = Nothing

        Catch ex As Exception
            ShowTssl("Error! " & ex.ToString)
        Finally
            Me.Enabled = True
        End Try

    End Sub
    Public Sub ShowTssl(ByVal strDisplay As String)
        ' Restarting the clear timer keeps each new message on screen for a full interval.
        tmrClr.Enabled = False
        ToolStripStatusLabel3.Text = strDisplay
        tmrClr.Enabled = True
    End Sub
    Private Sub tmrClr_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrClr.Tick
        ' The timer acts once per message and then turns itself off.
        ToolStripStatusLabel3.Text = ""
        tmrClr.Enabled = False
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click

        btnClose.Enabled = False

        Try
            ' Polling stops first so no monitor read runs alongside the save commands.
            tmrValue.Enabled = False

            ' Save counts as successful only if this write returns "OK" and the read-back below
            ' returns "AA".
            Dim strRes As String = frmMain.SendCommand("W", "0000000155", -1, 1000)
            If strRes = "OK" Then
                strRes = frmMain.SendCommand("R", "00000001", -1, 1000)
                If strRes = "AA" Then
                    frmMain.ShowTssl("Save Setting OK")
                    Me.Close()
                    Exit Sub
                End If
            End If

            frmMain.ShowTssl("Save Setting Not Successful")

            Me.Close()
        Catch ex As Exception
        Finally
            btnClose.Enabled = True
            ' The form closes on every path; an exception is dropped without any message.
            Me.Close()

        End Try

    End Sub

    Private Sub tmrValue_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrValue.Tick
        With frmMain.data.Ai
            ' When the monitor read fails, " - " is shown in place of a stale value.
            If .ReadMonitorCal() Then
                txtValue.Text = .ValueStr
            Else
                txtValue.Text = " - "
            End If
        End With
    End Sub

    Private Sub frmAiCalibrate_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Shown

    End Sub

    Public Sub New(ByRef AiRef As AnalogInput)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        m_AiRef = AiRef

    End Sub
    Private Sub nudInc_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudInc.ValueChanged

        ' Ignores the starting value that Load sets; later steps apply to all three boxes.
        If nudInc.Tag = "Edit" Then Exit Sub
        nudBias.Increment = nudInc.Value
        nudSpan.Increment = nudInc.Value
        nudZero.Increment = nudInc.Value

    End Sub
    Public Sub RefreshNudZero()

        nudZero.Tag = "Edit"
        Try
            ' Setting Value outside the box's Minimum/Maximum throws, which leads to the message
            ' below; Finally always re-arms the handler.
            nudZero.Value = m_AiRef.Zero
        Catch ex As Exception
            MessageBox.Show("Error! Sub RefreshNudZero : Set value Out Of Range.", strErrTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            nudZero.Tag = "EndEdit"
        End Try
    End Sub
    Public Sub RefreshNudSpan()

        nudSpan.Tag = "Edit"
        Try
            nudSpan.Value = m_AiRef.Span
        Catch ex As Exception
            MessageBox.Show("Error! Sub RefreshNudSpan : Set value Out Of Range.", strErrTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            nudSpan.Tag = "EndEdit"
        End Try
    End Sub
    Public Sub RefreshNudBias()

        nudBias.Tag = "Edit"
        Try
            nudBias.Value = m_AiRef.Bias
        Catch ex As Exception
            MessageBox.Show("Error! Sub RefreshNudBias : Set value Out Of Range.", strErrTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            nudBias.Tag = "EndEdit"
        End Try
    End Sub

End Class
