Imports SiemensPLCSelector.ModuleVar

''' <summary>
''' Drives registration end to end through the main form. The dialog must show the machine code from
''' GetBIOSNumber and refuse empty, wrong and non-hex codes without saving anything. A bad code
''' stored in the settings must leave the program unregistered. Dispose runs Finish after each test.
''' </summary>
Public Class RegistrationTests
    Implements IDisposable

    Public Sub Dispose() Implements IDisposable.Dispose
        Finish()
    End Sub

    <Fact>
    Public Sub DialogShowsTheMachineCodeAndRefusesWrongCodes()
        Settings().UserSignature = ""
        Dim main = StartMainForm()
        Dim machineCode As String = Nothing
        Dim shown = Drive(Sub() main.注册ToolStripMenuItem.PerformClick(),
                          Sub(f)
                              Dim dlg = DirectCast(f, SiemensPLCSelector.Form_ZhuCe)
                              machineCode = dlg.TextBox_UserInfo.Text
                              ' The empty code hits the blank check. Forty 'A's parse as hex but
                              ' fail verification, and non-hex text fails inside UserPubSub, so
                              ' the last two give the same message.
                              For Each code In {"", New String("A"c, 40), "这不是注册码 not hex"}
                                  dlg.TextBox_Signature.Text = code
                                  dlg.ZhuCe_Button.PerformClick()
                              Next
                              dlg.Cancel_Button.PerformClick()
                          End Sub)
        Assert.Equal(main.GetBIOSNumber(), machineCode)
        Assert.Equal(21, machineCode.Length)
        Assert.Equal({"请输入注册码！", "注册码错误！", "注册码错误！"}, shown)
        Assert.False(ZhuCe)
        Assert.Equal("", Settings().UserSignature)
        Assert.True(Pump(Function() main.ToolStripStatusLabel4.Text = "未注册！"))
        Assert.Equal({"未注册版本模拟量输入点数只支持6个以下"}, Search(main, 0, 0, 0, 0, 0, u:=7))
    End Sub

    <Fact>
    Public Sub AWrongSavedCodeLeavesTheProgramUnregistered()
        ' 256 hex zeros parse cleanly but cannot verify.
        Settings().UserSignature = New String("0"c, 256)
        Dim main = StartMainForm()
        Assert.False(ZhuCe)
        Assert.True(Pump(Function() main.ToolStripStatusLabel4.Text = "未注册！"))
        Settings().UserSignature = ""
    End Sub
End Class
