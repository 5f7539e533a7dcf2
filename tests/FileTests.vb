Imports SC22

''' <summary>File -> Save and File -> Open.</summary>
Public Class FileTests
    ''' <summary>
    ''' Settings flattens every value the round trip must keep into one semicolon-joined string, so
    ''' a single Assert.Equal compares them all. BaudRate and Protocol go through CInt, so the
    ''' string holds their enum numbers: _57600 appears as 3 and Modbus_ASCII as 1. Only the Percent
    ''' burn-out entry of Ao1 is included.
    ''' </summary>
    Private Shared Function Settings(ByVal main As frmMain) As String
        With main.data
            Return String.Join(";", .Ai.TypeStr, .Ai.Name, .Ai.Unit, .Ai.Point, .Ai.MaxIn, .Ai.MinIn, .Ai.MaxScal, .Ai.MinScal,
                               .Ao1.TypeStr, .Ao1.Name, .Ao1.Unit, .Ao1.Point, .Ao1.MaxIn, .Ao1.MinIn, .Ao1.MaxOut, .Ao1.MinOut,
                               .Ao1.BurnOut(clsAoData.enmBurnType.Percent), .Ao2.TypeStr, .Ao2.MaxIn, .Ao2.MaxOut,
                               .PortConfig.StationNo, CInt(.PortConfig.BaudRate), CInt(.PortConfig.Protocol))
        End With
    End Function

    <Fact>
    Public Sub SaveThenOpenBringsBackTheSameSettings()
        ' The file is deleted first so that a file left by an earlier run can't satisfy the Open
        ' step. IO.File.Delete does not throw when the file is absent.
        Dim path As String = IO.Path.GetFullPath("roundtrip.xml")
        IO.File.Delete(path)
        Dim main As frmMain = Harness.Start()
        Dim saved As String = ""
        ' Save and Open each raise one file dialog, and Answering hands them the two PickFile
        ' actions in the order the dialogs open.
        Harness.Answering(Sub()
                              With main.data
                                  .Ai.TypeMode = 26
                                  .Ai.Name = "Flow" : .Ai.Unit = "m3/h" : .Ai.Point = 1
                                  .Ai.MaxScal = 500 : .Ai.MinScal = 0
                                  .Ao1.TypeMode = 6
                                  .Ao1.Name = "Valve" : .Ao1.MaxIn = 400 : .Ao1.MinIn = 100
                                  .Ao1.BurnOut(clsAoData.enmBurnType.Percent) = 50
                                  .Ao2.TypeMode = 3
                              End With
                              main.data.PortConfig.StationNo = 5
                              main.data.PortConfig.BaudRate = PortConfig.enmBaudRate._57600
                              main.data.PortConfig.Protocol = PortConfig.enmProtocol.Modbus_ASCII
                              main.RefreshControl(False, False)
                              main.tsbSave.PerformClick()
                              ' The snapshot is taken after Save and before the values are
                              ' changed, so it records exactly what was written.
                              saved = Settings(main)
                              ' The types and the station are changed after saving, so the final
                              ' comparison passes only if Open really restores them.
                              main.data.Ai.TypeMode = 18
                              main.data.Ao1.TypeMode = 0
                              main.data.Ao2.TypeMode = 0
                              main.cmbSetStation.SelectedIndex = 1
                              main.tsbOpen.PerformClick()
                          End Sub, Harness.PickFile(path), Harness.PickFile(path))
        ' Some values were never set by the job, such as Ai's 20 and 4 and Ao1's unit mA, point 3
        ' and outputs 20 and 4. They follow from the chosen types, so pinning the whole string
        ' also checks those defaults.
        Assert.Equal("4 - 20mA;Flow;m3/h;1;20;4;500;0;4-20mA;Valve;mA;3;400;100;20;4;50;0-10V;500;10;5;3;1", saved)
        ' Besides the data, the controls must show the reloaded values: the type combo returns to
        ' 26 and the station combo to 5.
        Harness.OnUi(Sub()
                         Assert.Equal(saved, Settings(main))
                         Assert.Equal(26, main.cmbAiType.SelectedIndex)
                         Assert.Equal("Flow", main.txtAiName.Text)
                         Assert.Equal(5, main.cmbSetStation.SelectedIndex)
                     End Sub)
        Harness.Finish(main)
    End Sub

    <Fact>
    Public Sub OpenRefusesAFileOfAnotherModelOrKindOrABrokenOne()
        Dim path As String = IO.Path.GetFullPath("saved.xml")
        IO.File.Delete(path)
        Dim main As frmMain = Harness.Start()
        Harness.Answering(Sub() main.tsbSave.PerformClick(), Harness.PickFile(path))
        Dim text As String = IO.File.ReadAllText(path)
        ' Each variant breaks exactly one thing, so that each check on open is exercised alone:
        ' the model, the ProgramConfig element name, or the Ao2 BaseName.
        Dim files() As String = {text.Replace("<Model>SC22</Model>", "<Model>SC33</Model>"),
                                 text.Replace("ProgramConfig", "InitialFile"),
                                 text.Replace("BaseName=""Ao2""", "BaseName=""Ao3""")}
        For Each content As String In files
            Dim wrong As String = IO.Path.GetFullPath("wrong.xml")
            IO.File.WriteAllText(wrong, content)
            ' opened starts True, so Assert.False fails if OpenFile never ran.
            Dim opened As Boolean = True
            Harness.Answering(Sub()
                                  ' The name is set in the same UI job just before OpenFile, so
                                  ' finding "Kept" afterwards proves that a refused file left the
                                  ' data untouched.
                                  main.data.Ai.Name = "Kept"
                                  opened = main.OpenFile()
                              End Sub, Harness.PickFile(wrong))
            Assert.False(opened)
            Harness.OnUi(Sub() Assert.Equal("Kept", main.data.Ai.Name))
        Next
        Harness.Finish(main)
    End Sub
End Class
