Imports System.Collections.Generic
Imports System.Reflection
Imports System.Text.RegularExpressions
Imports SiemensPLCSelector.ModuleVar

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

' Drives the program's forms as a user would, on the test's own thread.
Module FormDriver
    Private ReadOnly MessageText As FieldInfo = GetType(MessageBox).GetNestedType("MessageBoxForm", BindingFlags.NonPublic).GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)

    Function Settings() As SiemensPLCSelector.My.MySettings
        Return SiemensPLCSelector.My.MySettings.Default
    End Function

    Function Pump(done As Func(Of Boolean), Optional seconds As Integer = 60) As Boolean
        Dim deadline = Date.Now.AddSeconds(seconds)
        While Not done() AndAlso Date.Now < deadline
            Application.DoEvents()
            Threading.Thread.Sleep(5)
        End While
        Return done()
    End Function

    ' Runs action while timers answer what opens: each message box is read and closed, and the
    ' first other modal dialog is handed to dialogAction. Returns the messages shown.
    Function Drive(action As Action, Optional dialogAction As Action(Of Form) = Nothing) As List(Of String)
        Dim shown As New List(Of String)
        Dim closer As New Timer With {.Interval = 50}
        Dim dialogTimer As New Timer With {.Interval = 50}
        AddHandler closer.Tick, Sub()
                                    For Each f In Application.OpenForms.Cast(Of Form)().Where(Function(o) o.GetType().Name = "MessageBoxForm").ToArray()
                                        shown.Add(CStr(MessageText.GetValue(f)))
                                        f.Close()
                                    Next
                                End Sub
        AddHandler dialogTimer.Tick, Sub()
                                         Dim dialog = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(o) o.Modal AndAlso o.GetType().Name <> "MessageBoxForm")
                                         If dialog IsNot Nothing AndAlso dialogAction IsNot Nothing Then
                                             dialogTimer.Stop()
                                             dialogAction(dialog)
                                         End If
                                     End Sub
        closer.Start()
        dialogTimer.Start()
        Try
            action()
        Finally
            closer.Dispose()
            dialogTimer.Dispose()
        End Try
        Return shown
    End Function

    ' The main form as the program makes it (My.Forms' default instance), once the database is read.
    Function StartMainForm() As SiemensPLCSelector.Form1
        ' The workers' completions come back through this thread's message queue, as in the program.
        Threading.SynchronizationContext.SetSynchronizationContext(New WindowsFormsSynchronizationContext())
        SiemensPLCSelector.My.MyProject.Forms.Form1 = Nothing
        Dim main = SiemensPLCSelector.My.MyProject.Forms.Form1
        Dim shown = Drive(Sub()
                              main.Show()
                              Pump(Function() main.TextBox_Result.Text.Contains("数据库加载完成！"))
                          End Sub)
        Assert.True(main.TextBox_Result.Text.Contains("数据库加载完成！"))
        Assert.Empty(shown)
        Return main
    End Function

    ' Disposes the forms that a test made, so that none is left to the finalizers at exit.
    Sub Finish()
        With SiemensPLCSelector.My.MyProject.Forms
            .Form1 = Nothing : .AISetDlg = Nothing : .Form_ZhuCe = Nothing : .Form_About = Nothing : .Form_UpdateDB = Nothing
        End With
        GC.Collect()
        GC.WaitForPendingFinalizers()
    End Sub

    ' Enters the needs, starts the selection and waits for its result. Returns the messages shown.
    Function Search(main As SiemensPLCSelector.Form1, plc As Integer, board As Integer, di As Integer, dout As Integer, ao As Integer, Optional tc As Integer = 0, Optional rtd As Integer = 0, Optional u As Integer = 0, Optional i As Integer = 0, Optional margin As Integer = 0) As List(Of String)
        main.ComboBox1.SelectedIndex = plc
        main.ComboBox2.SelectedIndex = board
        main.NUD_DI.Value = di
        main.NUD_DO.Value = dout
        main.NUD_AO.Value = ao
        For Each box In {main.NUD_DIYuLiang, main.NUD_DOYuLiang, main.NUD_AIYuLiang, main.NUD_AOYuLiang}
            box.Value = margin
        Next
        User_TCNum = tc
        User_RTDNum = rtd
        User_INum = i
        main.NUD_AI.Value = tc + rtd + u + i
        Return Drive(Sub()
                         main.Btn_StartXuanXing.PerformClick()
                         Assert.True(Pump(Function() Not main.BgW_PeiZhi.IsBusy))
                     End Sub)
    End Function

    ' The cheapest configuration printed: its price and its parts as "order number x count", sorted.
    Function Result(main As SiemensPLCSelector.Form1) As String
        Dim text = main.TextBox_Result.Text
        Dim price = Regex.Match(text, "参考配置方案  参考价：(\d+)").Groups(1).Value
        Dim parts = Regex.Matches(text, "订货号：(\S+) 数量：(\d+)").Cast(Of Match)().Select(Function(m) m.Groups(1).Value + " x" + m.Groups(2).Value).OrderBy(Function(p) p)
        Return price + ": " + String.Join(", ", parts)
    End Function
End Module
