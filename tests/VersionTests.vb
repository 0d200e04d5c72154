Imports System.Collections.Generic
Imports SiemensPLCSelector.ModuleVar

Public Class VersionTests
    Implements IDisposable

    Public Sub Dispose() Implements IDisposable.Dispose
        Finish()
    End Sub

    ' Serves page on 127.0.0.1, points VersionURL at it and runs one check.
    Private Function Check(main As SiemensPLCSelector.Form1, page As String) As List(Of String)
        ' Binding to port 0 lets the OS choose a free port. The probe is stopped right away to
        ' release that port for the HttpListener.
        Dim probe As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        probe.Start()
        Dim port = DirectCast(probe.LocalEndpoint, Net.IPEndPoint).Port
        probe.Stop()
        Using listener As New Net.HttpListener()
            ' HttpListener prefixes must end with "/". This root prefix also matches the
            ' "/version" path used below.
            listener.Prefixes.Add("http://127.0.0.1:" & port & "/")
            listener.Start()
            ' Only the first request gets an answer: the continuation writes the page as UTF-8 and
            ' closes that response.
            listener.GetContextAsync().ContinueWith(Sub(t)
                                                        Dim body = Text.Encoding.UTF8.GetBytes(page)
                                                        t.Result.Response.OutputStream.Write(body, 0, body.Length)
                                                        t.Result.Response.Close()
                                                    End Sub)
            Settings()("VersionURL") = "http://127.0.0.1:" & port & "/version"
            ' The worker is started only if it is idle. Pump then waits for it to finish, and
            ' Check returns the messages that Drive collected during the run.
            Return Drive(Sub()
                             If Not main.CheckVersion_BgW.IsBusy Then main.CheckVersion_BgW.RunWorkerAsync()
                             Assert.True(Pump(Function() Not main.CheckVersion_BgW.IsBusy))
                         End Sub)
        End Using
    End Function

    Private Function About(main As SiemensPLCSelector.Form1) As String
        Dim info As String = Nothing
        ' The second delegate receives the About form once it opens. It reads the info text first,
        ' because clicking OK closes the form.
        Drive(Sub() main.关于ToolStripMenuItem1.PerformClick(),
              Sub(f)
                  info = DirectCast(f, SiemensPLCSelector.Form_About).TextBox_Info.Text
                  DirectCast(f, SiemensPLCSelector.Form_About).OK_Button.PerformClick()
              End Sub)
        Return info
    End Function

    <Fact>
    Public Sub CheckReadsTheServedPageAndAboutShowsIt()
        Dim main = StartMainForm()
        ' A header line comes before "[PLC]". The expected result takes the digits after
        ' "LastVer:", the line after it as the URL, and the text after "PassWord:".
        Dim shown = Check(main, "header" & vbLf & "[PLC]" & vbLf & "LastVer:191201" & vbLf & "https://download.example/plc/setup.zip" & vbLf & "PassWord:2468" & vbLf & "[/PLC]" & vbLf)
        Assert.Equal({"LastVer:191201", "找到新版本信息！191201"}, shown)
        Assert.Equal({"191201", "https://download.example/plc/setup.zip", "2468"}, {LastVersion, UpdateURL, UpdatePassword})
        ' A successful check is expected to stop the retry timer.
        Assert.False(main.Timer_CheckVersion.Enabled)
        Dim info = About(main)
        For Each part In {"当前版本：191102", "最新版本：191201", "https://download.example/plc/setup.zip", "2468"}
            Assert.Contains(part, info)
        Next
    End Sub

    <Fact>
    Public Sub PageWithoutLastVerStopsTheTimer()
        Dim main = StartMainForm()
        ' "Version 191201" lacks the "LastVer:" marker, so the check reports nothing found.
        ' LastVersion becomes "0", and the timer is still stopped.
        Dim shown = Check(main, "[PLC]" & vbLf & "Version 191201" & vbLf & "https://download.example/a" & vbLf & "PassWord:1" & vbLf & "[/PLC]")
        Assert.Equal({"未找到新版本信息！"}, shown)
        Assert.Equal("0", LastVersion)
        Assert.False(main.Timer_CheckVersion.Enabled)
    End Sub

    <Fact>
    Public Sub ShortPageChangesNothingAndAboutSaysTheLatestIsUnknown()
        Dim main = StartMainForm()
        ' LastVersion is cleared first, so the asserts below can show that the check left it
        ' untouched.
        LastVersion = ""
        ' This page has no URL line. The expected result is no messages, no change to LastVersion,
        ' and a timer that stays enabled.
        Assert.Empty(Check(main, "[PLC]" & vbLf & "LastVer:191201" & vbLf & "PassWord:1" & vbLf & "[/PLC]"))
        Assert.Equal("", LastVersion)
        Assert.True(main.Timer_CheckVersion.Enabled)
        Assert.Contains("最新版本：尚未获取", About(main))
    End Sub

    <Fact>
    Public Sub UpdateDatabaseCopiesThePickedFileAndCancelLeavesIt()
        Dim main = StartMainForm()
        Dim db = IO.Path.Combine(Application.StartupPath, "SiemensPLC.db")
        ' The database bytes are kept so the Finally block can restore them whatever the asserts
        ' do.
        Dim original = IO.File.ReadAllBytes(db)
        Dim picked = IO.Path.GetTempFileName()
        IO.File.WriteAllBytes(picked, {1, 2, 3})
        Try
            Dim shown = Drive(Sub() main.更新数据库ToolStripMenuItem.PerformClick(),
                              Sub(f)
                                  Dim dlg = DirectCast(f, SiemensPLCSelector.Form_UpdateDB)
                                  ' Pressing OK before any file is picked should only warn the
                                  ' user; the database must stay unchanged. Cancel then closes the
                                  ' dialog.
                                  dlg.OK_Button.PerformClick()
                                  dlg.TextBox_DBFile.Text = picked
                                  dlg.Cancel_Button.PerformClick()
                              End Sub)
            Assert.Equal({"请选择数据库文件！"}, shown)
            Assert.Equal(original, IO.File.ReadAllBytes(db))
            shown = Drive(Sub() main.更新数据库ToolStripMenuItem.PerformClick(),
                          Sub(f)
                              Dim dlg = DirectCast(f, SiemensPLCSelector.Form_UpdateDB)
                              dlg.TextBox_DBFile.Text = picked
                              ' With a path set, OK copies the picked file over the database, so
                              ' its bytes become exactly 1, 2, 3.
                              dlg.OK_Button.PerformClick()
                          End Sub)
            Assert.Equal({"数据库已更新，下次启动时加载新数据库！"}, shown)
            Assert.Equal({CByte(1), CByte(2), CByte(3)}, IO.File.ReadAllBytes(db))
        Finally
            IO.File.WriteAllBytes(db, original)
            IO.File.Delete(picked)
        End Try
    End Sub
End Class
