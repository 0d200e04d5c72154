Imports SiemensPLCSelector.ModuleVar

' Expected results are worked out by hand from the catalogue's rows (src/SiemensPLC.db).
Public Class SelectionTests
    Implements IDisposable

    ''' <summary>
    ''' Finish disposes the forms that each test made before the next test starts.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Finish()
    End Sub

    <Fact>
    Public Sub SearchPrintsTheCheapestConfiguration()
        Dim main = StartMainForm()
        ' An empty message list means the search was not refused.
        Assert.Empty(Search(main, 0, 0, 10, 6, 0))
        Assert.Contains("所需DI：10 所需DO：6", main.TextBox_Result.Text)
        ' Result sorts the parts alphabetically, so the expected text follows that order, not slot
        ' order.
        Assert.Equal("1050: 6ES7288-1CR40-0AA0 x1", Result(main))
        ' A second click while the search runs is refused and leaves that search as it is.
        Dim shown = Drive(Sub()
                              main.Btn_StartXuanXing.PerformClick()
                              ' The DI change comes after the first click, so the kept result
                              ' still shows the 10 DI that the running search took.
                              main.NUD_DI.Value = 0
                              main.Btn_StartXuanXing.PerformClick()
                              Assert.True(Pump(Function() Not main.BgW_PeiZhi.IsBusy))
                          End Sub)
        Assert.Equal({"程序正在运行！"}, shown)
        Assert.Contains("所需DI：10 所需DO：6", main.TextBox_Result.Text)
        Assert.Equal("1050: 6ES7288-1CR40-0AA0 x1", Result(main))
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
                  ' The new split sums to 5, matching the total, which therefore stays at 5.
                  dlg.NUD_Type_TC.Value = 1 : dlg.NUD_Type_RTD.Value = 1 : dlg.NUD_Type_I.Value = 1 : dlg.NUD_Type_U.Value = 2
                  dlg.OK_Button.PerformClick()
              End Sub)
        Assert.Equal({0D, 0D, 0D, 5D}, shownBeforeEdit)
        Assert.Equal(5D, main.NUD_AI.Value)

        main.ComboBox1.SelectedIndex = 0
        main.ComboBox2.SelectedIndex = 0
        ' Only the analog needs remain, with zero margin, so the printed needs equal the split
        ' exactly.
        main.NUD_DI.Value = 0 : main.NUD_DO.Value = 0 : main.NUD_AO.Value = 0 : main.NUD_AIYuLiang.Value = 0
        Drive(Sub()
                  main.Btn_StartXuanXing.PerformClick()
                  Pump(Function() Not main.BgW_PeiZhi.IsBusy)
              End Sub)
        Assert.Contains("所需AI：5 所需TC：1 所需RTD：1 所需I：1 所需U：2", main.TextBox_Result.Text)
        Assert.Equal("4500: 6ES7288-1ST20-0AA0 x1, 6ES7288-3AE04-0AA0 x1, 6ES7288-3AR02-0AA0 x1, 6ES7288-3AT04-0AA0 x1", Result(main))
    End Sub

    <Fact>
    Public Sub StopButtonEndsTheSearchEarly()
        Dim main = StartMainForm()
        ' A first, uninterrupted run gives the full count of kept configurations to compare with;
        ' u and i add up to 3 analog inputs.
        Search(main, 0, 1, 17, 17, 3, u:=2, i:=1)
        Dim fullCount = SavePeiZhi_Num
        Drive(Sub()
                  main.Btn_StartXuanXing.PerformClick()
                  ' Button1 is pressed right after the start, so RunEn is cleared while the search
                  ' is still running.
                  main.Button1.PerformClick()
                  Assert.True(Pump(Function() Not main.BgW_PeiZhi.IsBusy))
              End Sub)
        Assert.False(RunEn)
        ' The count must stay below that of the uninterrupted run, which shows the stop cut the
        ' search short.
        Assert.InRange(SavePeiZhi_Num, 0, fullCount - 1)
    End Sub

    <Fact>
    Public Sub MarginsRoundUpForEachKind()
        Dim main = StartMainForm()
        Search(main, 0, 0, 10, 3, 1, tc:=1, u:=1, margin:=15)
        ' 11.5 -> 12, 3.45 -> 4, each analog kind 1.15 -> 2, so AI 4 where the total alone would give 3.
        Assert.Contains("所需DI：12 所需DO：4 所需AI：4 所需TC：2 所需RTD：0 所需I：0 所需U：2 所需AO：2", main.TextBox_Result.Text)
    End Sub

    <Fact>
    Public Sub AnalogKindsAreMetEachAndAUIChannelCountsOnce()
        Dim main = StartMainForm()
        ' One AE04 has 4 channels that are U or I: 3 U and 3 I need two.
        Search(main, 0, 0, 0, 0, 0, u:=3, i:=3)
        Assert.Equal("3300: 6ES7288-1ST20-0AA0 x1, 6ES7288-3AE04-0AA0 x2", Result(main))
        ' With 2 AO, an AM06 (4 AI, 2 AO) replaces the second AE04 and an AQ02.
        Search(main, 0, 0, 0, 0, 2, u:=3, i:=3)
        Assert.Equal("3750: 6ES7288-1ST20-0AA0 x1, 6ES7288-3AE04-0AA0 x1, 6ES7288-3AM06-0AA0 x1", Result(main))
    End Sub

    <Fact>
    Public Sub ExpansionAndBoardLimitsOfEachCpuHold()
        Dim main = StartMainForm()
        ' The 1211C takes no signal module, so without a board the 1212C is needed.
        Search(main, 1, 0, 10, 4, 0)
        Assert.Equal("2850: 6ES7212-1AE40-0XB0 x1, 6ES7221-1BF32-0XB0 x1", Result(main))
        ' The board pass after a pass with modules: the 1212C with a DI/DQ board and an RTD module.
        Search(main, 1, 1, 10, 4, 0, rtd:=2, u:=1)
        Assert.Equal("4750: 6ES7212-1AE40-0XB0 x1, 6ES7223-0BD30-0XB0 x1, 6ES7231-5PD32-0XB0 x1", Result(main))
        ' The CR40 takes no board: CR40 + SB DT04 (1350) is not allowed.
        Search(main, 0, 1, 26, 14, 0)
        Assert.Equal("1900: 6ES7288-1ST40-0AA0 x1, 6ES7288-5DT04-0AA0 x1", Result(main))
    End Sub

    <Fact>
    Public Sub S71500GivesPartsOfItsOwnFamily()
        Dim main = StartMainForm()
        Assert.Equal("S7-1500", main.ComboBox1.Items(2))
        Search(main, 2, 0, 20, 10, 0)
        Assert.Equal("11800: 6ES7511-1AK02-0AB0 x1, 6ES7521-1BL00-0AB0 x1, 6ES7522-1BH01-0AB0 x1", Result(main))
    End Sub

    <Fact>
    Public Sub RuleCheckKeepsOnlyConfigurationsWithinTheCpuLimits()
        ' A small hand-made CPU with 8 DI and 2 U inputs of its own, room for one module and no
        ' board, allowing at most 20 digital and 4 analog points.
        Dim cpu As New ModuleStruct With {.Name = "CPU", .DINum = 8, .AINum = 2, .AI_UNum = 2, .MaxExtenModule = 1, .MaxSB = 0, .MaxDIDONum = 20, .MaxAIAONum = 4}
        Dim di8 As New ModuleStruct With {.Name = "DI8", .DINum = 8}
        Dim ai4 As New ModuleStruct With {.Name = "AI4", .AINum = 4, .AI_UNum = 4}
        ' kept loads one digital and one analog set into row 0 of fresh buffers, runs GuiZeCheck
        ' on pair (0, 0) and reports whether one configuration was stored.
        Dim kept = Function(board As ModuleStruct, digital As ModuleStruct, count As Integer, analog As ModuleStruct, needDI As Integer, needU As Integer) As Boolean
                       RunEn = True
                       TempModule(0) = cpu : TempModuleNum(0) = 1
                       ' A module with no Name gets count 0, so it acts as an empty slot.
                       TempModule(1) = board : TempModuleNum(1) = If(board.Name Is Nothing, 0, 1)
                       ReDim SavePeiZhi_DIDO(15000, 3), SavePeiZhi_DIDO_ModuleNum(15000, 3), SavePeiZhi_AIAO(15000, 9), SavePeiZhi_AIAO_ModuleNum(15000, 9)
                       SavePeiZhi_DIDO(0, 0) = digital : SavePeiZhi_DIDO_ModuleNum(0, 0) = count
                       ' Column 4 of an analog set lands in TempModule slot 10.
                       SavePeiZhi_AIAO(0, 4) = analog : SavePeiZhi_AIAO_ModuleNum(0, 4) = If(analog.Name Is Nothing, 0, 1)
                       Need_DINum = needDI : Need_DONum = 0 : Need_TCNum = 0 : Need_RTDNum = 0 : Need_INum = 0 : Need_AONum = 0
                       ' The AI need equals the U need, since U is the only analog kind asked for.
                       Need_UNum = needU : Need_AINum = needU
                       ReDim SavePeiZhi(5000, 30), SaveModuleNum(5000, 30)
                       SavePeiZhi_Num = 0
                       GuiZeCheck(0, 0)
                       Return SavePeiZhi_Num = 1
                   End Function
        Dim none As New ModuleStruct
        ' Baseline: 8 + 8 DI meets 16, the CPU's 2 U meets 2, and one module with 16 digital and 2
        ' analog points stays within every limit.
        Assert.True(kept(none, di8, 1, none, 16, 2))
        Assert.False(kept(none, di8, 1, none, 17, 2))          ' DI short
        Assert.False(kept(none, di8, 1, none, 16, 3))          ' U short
        Assert.False(kept(none, di8, 2, none, 16, 2))          ' two modules, MaxExtenModule 1
        Assert.False(kept(di8, none, 0, none, 16, 2))          ' a board, MaxSB 0
        Assert.False(kept(none, New ModuleStruct With {.Name = "DI16", .DINum = 16}, 1, none, 16, 2)) ' 24 DI over MaxDIDONum 20
        Assert.False(kept(none, none, 0, ai4, 0, 2))           ' 6 AI over MaxAIAONum 4
    End Sub

    <Fact>
    Public Sub UnregisteredCapsRefuseAndSaveNothing()
        Dim main = StartMainForm()
        ' The marker value 99 must survive every refused search and be replaced only when an
        ' accepted one stores its DI need.
        Settings().DI_Need_Num = 99
        Assert.Equal({"未注册版本模拟量输入点数只支持6个以下"}, Search(main, 0, 0, 1, 0, 0, u:=7))
        ' 6 U with a 10% margin rounds up to 7 (6.6 -> 7), so the cap is checked after the margin.
        Assert.Equal({"未注册版本模拟量输入点数只支持6个以下"}, Search(main, 0, 0, 1, 0, 0, u:=6, margin:=10))
        Assert.Equal({"未注册版本模拟量输出点数只支持6个以下"}, Search(main, 0, 0, 1, 0, 7))
        ' 30 + 11 = 41 digital points is refused, while 30 + 10 = 40 below is accepted.
        Assert.Equal({"未注册版本点数只支持40个以下"}, Search(main, 0, 0, 30, 11, 0))
        Assert.Equal(99, Settings().DI_Need_Num)
        Assert.Empty(Search(main, 0, 0, 30, 10, 0))
        Assert.Equal(30, Settings().DI_Need_Num)
    End Sub
End Class
