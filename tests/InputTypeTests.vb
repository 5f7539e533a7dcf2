Imports SC22
Imports Mode = SC22.clsAiData.enmTypeMode

''' <summary>The analog input's type forms and the defaults each type sets.</summary>
Public Class InputTypeTests
    <Fact>
    Public Sub TypeFormsMapBothWaysAndGapCodesAreRefused()
        Dim main As frmMain = Harness.Start()
        Harness.OnUi(Sub()
                         Dim ai As AnalogInput = main.data.Ai
                         ' For each Direct code from 0 to 23, the test reads the Display and
                         ' Module_ forms. It checks that the Display form indexes the combo item
                         ' named by SelectAiCmb, then writes each form back after a reset to 0 and
                         ' expects the same Direct code.
                         For t As Byte = 0 To 23
                             ai.Type(Mode.Direct) = t
                             Dim bytDisplay As Byte = ai.Type(Mode.Display), bytModule As Byte = ai.Type(Mode.Module_)
                             Assert.Equal(clsAiData.SelectAiCmb(t).name, main.cmbAiType.Items(bytDisplay))
                             ai.Type(Mode.Direct) = 0
                             ai.Type(Mode.Display) = bytDisplay
                             Assert.Equal(t, ai.Type(Mode.Direct))
                             ai.Type(Mode.Direct) = 0
                             ai.Type(Mode.Module_) = bytModule
                             Assert.Equal(t, ai.Type(Mode.Direct))
                         Next
                         Dim codes As New List(Of Byte)
                         ' One type is taken from each sensor group. The expected module codes 7,
                         ' 21, 30, 40, 46 and 60 lie next to the refused gap codes below.
                         For Each t As clsAiData.enmAiType In {clsAiData.enmAiType.TC_Type_B, clsAiData.enmAiType.Pt_100,
                                 clsAiData.enmAiType._0q600_Ohm, clsAiData.enmAiType._0q80mV, clsAiData.enmAiType._0q10V, clsAiData.enmAiType._4q20mA}
                             ai.Type(Mode.Direct) = t
                             codes.Add(ai.Type(Mode.Module_))
                         Next
                         Assert.Equal(New Byte() {7, 21, 30, 40, 46, 60}, codes.ToArray())
                     End Sub)
        ' Codes in the gaps between the module's sensor groups are refused with a message.
        Dim refused() As Byte = {8, 23, 33, 47, 59, 63}
        Dim kept As New List(Of Byte)
        ' Each refused write raises one message box, so the list of OK replies is exactly as long
        ' as refused. Answering throws if fewer dialogs open.
        Harness.Answering(Sub()
                              For Each code As Byte In refused
                                  main.data.Ai.Type(Mode.Module_) = code
                                  kept.Add(main.data.Ai.Type(Mode.Module_))
                              Next
                          End Sub, Enumerable.Repeat(Harness.Reply(DialogResult.OK), refused.Length).ToArray())
        ' The last type set in the earlier UI job was _4q20mA, whose module code is 60. Every kept
        ' value equals 60, which shows that a refused write leaves the previous type in place.
        Assert.All(kept, Sub(k) Assert.Equal(60, k))
        Harness.Finish(main)
    End Sub

    <Fact>
    Public Sub SetDefaultGivesEachGroupItsUnitDecimalsRangeAndTerminator()
        Dim main As frmMain = Harness.Start()
        Dim shown As New List(Of String)
        Harness.OnUi(Sub()
                         Dim ai As AnalogInput = main.data.Ai
                         For Each t As clsAiData.enmAiType In {clsAiData.enmAiType.TC_Type_K, clsAiData.enmAiType.Pt_100,
                                 clsAiData.enmAiType._0q600_Ohm, clsAiData.enmAiType._0q80mV, clsAiData.enmAiType._0q10V,
                                 clsAiData.enmAiType._4q20mA, clsAiData.enmAiType._0q40mA}
                             ' Zero, Span and Bias are set to 1 before each type change. The 0 sum
                             ' at the end of each expected string therefore shows that setting the
                             ' type resets them.
                             ai.Zero = 1 : ai.Span = 1 : ai.Bias = 1
                             ai.Type(Mode.Direct) = t
                             shown.Add(String.Join(" ", ai.Unit, ai.MaxInStr, ai.MinInStr, ai.MaxScalStr, ai.MinScalStr, ai.RterStr,
                                                   ai.Zero + ai.Span + ai.Bias))
                         Next
                     End Sub)
        ' Each string holds the unit, max and min input, max and min scale, terminator, and the
        ' sum. The number of decimals follows the group (mV two, V and mA three), and only the mA
        ' types get a 250.0 terminator.
        Assert.Equal({"C 1372.0 -200.0 1372.0 -200.0 0.0 0", "C 850.0 -200.0 850.0 -200.0 0.0 0",
                      "Ohm 600.0 0.0 600.0 0.0 0.0 0", "mV 80.00 0.00 80.00 0.00 0.0 0", "V 10.000 0.000 10.000 0.000 0.0 0",
                      "mA 20.000 4.000 20.000 4.000 250.0 0", "mA 40.000 0.000 40.000 0.000 250.0 0"}, shown)
        Harness.Finish(main)
    End Sub
End Class
