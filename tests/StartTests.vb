Imports SiemensPLCSelector.ModuleVar

Public Class StartTests
    Implements IDisposable

    ''' <summary>
    ''' xUnit disposes the test class after each test, so Finish runs once per test, even when the
    ''' test fails.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Finish()
    End Sub

    <Fact>
    Public Sub StartReadsTheCatalogueAndRestoresTheSavedNeeds()
        Dim s = Settings()
        s.DI_Need_Num = 12 : s.DO_Need_Num = 7 : s.AO_Need_Num = 2
        s.TC_Need_Num = 1 : s.RTD_Need_Num = 1 : s.I_Need_Num = 0 : s.U_Need_Num = 2
        s.DI_YuLiang = 10 : s.DO_YuLiang = 20 : s.AI_YuLiang = 30 : s.AO_YuLiang = 40
        s.UserSignature = ""
        ' Saving and then reloading means the form reads these values back from persisted
        ' settings, not from the values just set in memory.
        s.Save()
        s.Reload()

        Dim main = StartMainForm()
        Assert.Equal({12D, 7D, 4D, 2D, 10D, 20D, 30D, 40D}, {main.NUD_DI.Value, main.NUD_DO.Value, main.NUD_AI.Value, main.NUD_AO.Value, main.NUD_DIYuLiang.Value, main.NUD_DOYuLiang.Value, main.NUD_AIYuLiang.Value, main.NUD_AOYuLiang.Value})
        Assert.Equal(6, SmartCPU.Length)
        ' Pump returns whether the condition became true, so the status text may be set some time
        ' after the form is shown.
        Assert.True(Pump(Function() main.ToolStripStatusLabel4.Text = "未注册！"))
    End Sub
End Class
