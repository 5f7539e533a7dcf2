Imports SC22

''' <summary>The type pickers and the Calibration menu, against the module stand-in.</summary>
Public Class CalibrationTests
    ''' <summary>
    ''' Setting a picker's index may land on the next index, as the two index checks show, and the
    ''' pick fills the channel's type, unit and range text.
    ''' </summary>
    <Fact>
    Public Sub PickingATypeSetsTheChannelAndShowsItsDefaults()
        Dim path As String = IO.Path.GetFullPath("picked.xml")
        ' The old file is deleted first, so the XML read afterwards can only be the one this save
        ' wrote.
        IO.File.Delete(path)
        Dim main As frmMain = Harness.Start()
        Harness.Answering(Sub()
                              main.cmbAiType.SelectedIndex = 1
                              ' Index 1 is not kept: the picker moves on to index 2, so the type
                              ' shown is the one at index 2.
                              Assert.Equal(2, main.cmbAiType.SelectedIndex)
                              Assert.Equal("TC Type R|C|1768.0", String.Join("|", main.data.Ai.TypeStr, main.txtAiUnit.Text, main.txtAiMaxIn.Text))
                              main.cmbAo1Type.SelectedIndex = 3
                              main.cmbAo2Type.SelectedIndex = 5
                              Assert.Equal(6, main.cmbAo2Type.SelectedIndex)
                              ' Ao1 at index 3 and Ao2 at index 5 (moved on to 6) give 0-10V with
                              ' 10.000 and 4-20mA with 20.000.
                              Assert.Equal("0-10V|10.000|4-20mA|20.000", String.Join("|", main.data.Ao1.TypeStr, main.txtAo1MaxOut.Text,
                                                                                     main.data.Ao2.TypeStr, main.txtAo2MaxOut.Text))
                              main.tsbSave.PerformClick()
                          End Sub, Harness.PickFile(path))
        Dim saved As New Xml.XmlDocument
        saved.Load(path)
        ' The stored type codes differ from the list indexes: Ai index 2 is saved as 1, and Ao1
        ' index 3 is saved as 2.
        Assert.Equal("1", saved.SelectSingleNode("//Ai/Type").InnerText)
        Assert.Equal("2", saved.SelectSingleNode("//Ao[@BaseName='Ao1']/Type").InnerText)
        Harness.Finish(main)
    End Sub

    ''' <summary>
    ''' The module starts with the same Ai config as the form, so the first pick opens the dialog
    ''' with no question.
    ''' </summary>
    <Fact>
    Public Sub CalibrateAiWritesTheConfigFirstOnlyWhenItDiffers()
        Using New StandIn()
            Dim main As frmMain = Harness.Start()
            Harness.ConnectUsb(main)
            Dim kinds As New List(Of String)
            Dim note As Action(Of Form) = Sub(f)
                                              kinds.Add(f.GetType().Name)
                                              ' The dialog has no control box: its Close button, which stops its 500 ms
                                              ' reads, is the way out.
                                              If TypeOf f Is frmAiCalibrate Then Harness.Press("Close")(f) Else f.DialogResult = DialogResult.No
                                          End Sub
            ' The same config: the dialog at once.
            Harness.Answering(Sub() main.tsmiCalAi.PerformClick(), note)
            ' Another config: the question; No leaves the module as it was.
            Harness.Answering(Sub()
                                  ' A changed MaxScal and Zero make the form's Ai differ from the
                                  ' module, which brings up the question before the dialog.
                                  main.data.Ai.MaxScal = 100
                                  main.data.Ai.Zero = 0.5
                                  main.tsmiCalAi.PerformClick()
                              End Sub, note)
            ' After No, the form still differs from the module, because nothing was written.
            Harness.OnUi(Sub() Assert.False(main.data.Ai.IsSameAi(False)))
            ' Yes: the config is written, then the dialog.
            Harness.Answering(Sub() main.tsmiCalAi.PerformClick(), Harness.Reply(DialogResult.Yes), note)
            Harness.OnUi(Sub() Assert.True(main.data.Ai.IsSameAi(False)))
            ' The question comes only on the second pick: dialog, message box, then dialog again
            ' after Yes.
            Assert.Equal({"frmAiCalibrate", "MessageBoxForm", "frmAiCalibrate"}, kinds)
            Harness.Finish(main)
        End Using
    End Sub

    <Fact>
    Public Sub AiCalibrationShowsTheValueWritesZeroSpanBiasAndSaves()
        Using standIn As New StandIn()
            Dim main As frmMain = Harness.Start()
            Harness.ConnectUsb(main)
            Dim seen As New List(Of String)
            Harness.Answering(Sub() main.tsmiCalAi.PerformClick(),
                              Sub(f)
                                  Dim cal As frmAiCalibrate = CType(f, frmAiCalibrate)
                                  ' Waiting 700 ms lets at least one of the dialog's 500 ms reads
                                  ' fill the value.
                                  Harness.Pump(700)
                                  seen.Add(cal.lblType.Text & " " & cal.txtValue.Text)
                                  cal.nudZero.Value = 1
                                  seen.Add(cal.txtValue.Text)
                                  main.SerialPort1.Close()
                                  ' With the port closed the span write cannot go through, and the
                                  ' control reads back 0 instead of 2.
                                  cal.nudSpan.Value = 2
                                  seen.Add(cal.nudSpan.Value.ToString)
                                  main.SerialPort1.Open()
                                  cal.nudInc.Value = 0.1D
                                  ' One increment setting applies to Zero, Span and Bias alike.
                                  seen.Add(String.Join(" ", cal.nudZero.Increment, cal.nudSpan.Increment, cal.nudBias.Increment))
                                  ' A module that stops answering: each read times out and shows " - ".
                                  standIn.Pause(True)
                                  ' The 600 ms wait covers a read that times out, which shows " -
                                  ' " and the timeout text in the status bar.
                                  Harness.Pump(600)
                                  seen.Add(cal.txtValue.Text & "|" & main.ToolStripStatusLabel3.Text)
                                  standIn.Pause(False)
                                  Harness.Pump(700)
                                  cal.btnClose.PerformClick()
                              End Sub)
            Assert.Equal({"4 - 20mA 12.000", "12.500", "0", "0.1 0.1 0.1", " - |Error! SendCommand : TimeOut Error"}, seen)
            Harness.OnUi(Sub()
                             ' Close saves the settings; Zero 1 stays in the form, and the saved
                             ' Ai matches the module.
                             Assert.Equal("Save Setting OK", main.ToolStripStatusLabel3.Text)
                             Assert.Equal(1, main.data.Ai.Zero)
                             Assert.True(main.data.Ai.IsSameAi(True))
                         End Sub)
            Harness.Finish(main)
        End Using
    End Sub

    <Fact>
    Public Sub AoCalibrationFollowsEachOutputsValue()
        Using New StandIn()
            Dim main As frmMain = Harness.Start()
            Harness.ConnectUsb(main)
            Dim seen As New List(Of String)
            Dim calibrate As Action(Of Form) = Sub(f)
                                                   Dim cal As frmAoCalibrate = CType(f, frmAoCalibrate)
                                                   Harness.Pump(700)
                                                   ' The Ai value of 12 is halfway along Ao1's 4 to 20
                                                   ' input range, so Ao1 shows 12.000 and Ao2 (0 to 10
                                                   ' V) shows 5.000.
                                                   seen.Add(cal.lblType.Text & " " & cal.txtValue.Text)
                                                   ' Bias is added in full, so a bias of 0.5 gives
                                                   ' 12.500 and 5.500.
                                                   cal.nudBias.Value = 0.5D
                                                   seen.Add(cal.txtValue.Text)
                                                   ' The port is closed just before Close, so the save
                                                   ' fails and the status bar reports it.
                                                   main.SerialPort1.Close()
                                                   cal.btnClose.PerformClick()
                                                   seen.Add(main.ToolStripStatusLabel3.Text)
                                                   main.SerialPort1.Open()
                                               End Sub
            Harness.Answering(Sub()
                                  main.tsmiCalAo1.PerformClick()
                                  ' Each menu item opens its own dialog, and the same handler is
                                  ' used for both outputs.
                                  main.tsmiCalAo2.PerformClick()
                              End Sub, calibrate, calibrate)
            Assert.Equal({"4-20mA 12.000", "12.500", "Save Setting Not Successful",
                          "0-10V 5.000", "5.500", "Save Setting Not Successful"}, seen)
            Harness.OnUi(Sub()
                             ' The bias reached the module while the port was still open, so Ao2
                             ' keeps 0.5 and still matches the module even though the save failed.
                             Assert.Equal(0.5, main.data.Ao2.Bias)
                             Assert.True(main.data.Ao2.IsSameAo(True))
                         End Sub)
            Harness.Finish(main)
        End Using
    End Sub
End Class
