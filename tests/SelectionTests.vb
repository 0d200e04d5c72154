Imports SiemensPLCSelector.ModuleVar

' Expected results are worked out by hand from the catalogue's rows (src/SiemensPLC.db).
Public Class SelectionTests
    <Fact>
    Public Sub SearchPrintsTheCheapestConfiguration()
        Dim main = StartMainForm()
        Assert.Empty(Search(main, 0, 0, 10, 6, 0))
        Assert.Contains("所需DI：10 所需DO：6", main.TextBox_Result.Text)
        Assert.Equal("1050: 6ES7288-1CR40-0AA0 x1", Result(main))
        main.Close()
    End Sub

    <Fact>
    Public Sub AISplitDialogSetsTheAnalogKindsThatTheSearchMeets()
        Dim main = StartMainForm()
        Dim shownBeforeEdit() As Decimal = Nothing
        main.NUD_AI.Value = 5
        User_TCNum = 2 : User_RTDNum = 2 : User_INum = 2
        ' The stored kinds exceed the total: voltage takes the whole total.
        Drive(Sub() main.Btn_AIDetail.PerformClick(),
              Sub(f)
                  Dim dlg = DirectCast(f, SiemensPLCSelector.AISetDlg)
                  shownBeforeEdit = {dlg.NUD_Type_TC.Value, dlg.NUD_Type_RTD.Value, dlg.NUD_Type_I.Value, dlg.NUD_Type_U.Value}
                  dlg.NUD_Type_TC.Value = 1 : dlg.NUD_Type_RTD.Value = 1 : dlg.NUD_Type_I.Value = 1 : dlg.NUD_Type_U.Value = 2
                  dlg.OK_Button.PerformClick()
              End Sub)
        Assert.Equal({0D, 0D, 0D, 5D}, shownBeforeEdit)
        Assert.Equal(5D, main.NUD_AI.Value)

        main.ComboBox1.SelectedIndex = 0
        main.ComboBox2.SelectedIndex = 0
        main.NUD_DI.Value = 0 : main.NUD_DO.Value = 0 : main.NUD_AO.Value = 0 : main.NUD_AIYuLiang.Value = 0
        Drive(Sub()
                  main.Btn_StartXuanXing.PerformClick()
                  Pump(Function() Not main.BgW_PeiZhi.IsBusy)
              End Sub)
        Assert.Contains("所需AI：5 所需TC：1 所需RTD：1 所需I：1 所需U：2", main.TextBox_Result.Text)
        Assert.Equal("4500: 6ES7288-1ST20-0AA0 x1, 6ES7288-3AE04-0AA0 x1, 6ES7288-3AR02-0AA0 x1, 6ES7288-3AT04-0AA0 x1", Result(main))
        main.Close()
    End Sub
End Class
