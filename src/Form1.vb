' Picks the cheapest PLC hardware set for a requested number of digital and analog points. At
' load, a background worker copies CPU, module and signal board rows from a local SQLite file into
' shared arrays. After that read, the registration state is decided from stored signatures, while
' a second worker polls a settings URL for version data on a timer. The start button turns the
' point counts and margin percentages into Need_* totals, checks the unregistered limits and
' starts BgW_PeiZhi. That worker walks every CPU (and optionally every signal board) of the chosen
' family through SeekPeiZhi_DIDO, SeekPeiZhi_AIAO and GuiZeCheck. The pieces pass data through
' shared fields rather than arguments, and the completion handler prices the stored plans and
' prints the cheapest one.
Imports System.Management
Imports System.Text.RegularExpressions
Imports System.Text
Imports System.Security.Cryptography
Public Class Form1
    Private myresult As Byte()

    ''' <summary>
    ''' Starts the database read before restoring the saved point counts and margins, so the
    ''' controls are filled while the worker reads on another thread.
    ''' </summary>
    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        '设置为非调试模式
        DebugMode = False

        ' Its completion handler runs on the UI thread only after Load returns, so the ZhuCe reset
        ' later in Load cannot overwrite the registration result that handler sets.
        BgW_ReadDB.RunWorkerAsync()
        ' The refresh timer starts at once so the status bar shows the search counters and
        ' registration state from the first tick.
        Timer_Refresh.Start()
        '读取本地设置信息
        NUD_DI.Value = My.Settings.DI_Need_Num
        NUD_DO.Value = My.Settings.DO_Need_Num

        User_TCNum = My.Settings.TC_Need_Num
        User_RTDNum = My.Settings.RTD_Need_Num
        User_INum = My.Settings.I_Need_Num
        User_UNum = My.Settings.U_Need_Num
        ' The AI control shows the sum of the four stored AI kinds; for example, 2 TC + 1 RTD + 1
        ' I + 4 U shows 8.
        NUD_AI.Value = User_TCNum + User_RTDNum + User_INum + User_UNum

        NUD_AO.Value = My.Settings.AO_Need_Num
        NUD_DIYuLiang.Value = My.Settings.DI_YuLiang
        NUD_DOYuLiang.Value = My.Settings.DO_YuLiang
        NUD_AIYuLiang.Value = My.Settings.AI_YuLiang
        NUD_AOYuLiang.Value = My.Settings.AO_YuLiang
        '设置为未注册版本
        ZhuCe = False
        PubKey = "<RSAKeyValue><Modulus>5PjTIkXB3nUbe8p3Z/Z6950TB0vr+TC/myMfAw0OR25EE0o4+b1mW/2rtJiQ4zsAQwdyCmI6ij7mXWQuF1lRytvXEQnW26QDM1JG0/2X+SChiQr9y8SM+ZUJRUDMwL5MNxZJwQcMbPhDUCZ6IMn88cQFRWSblSFQcIniqC6b20E=</Modulus><Exponent>AQAB</Exponent></RSAKeyValue>"
        ' GetBIOSNumber also stores its result in UserInfo, so dropping the return value here
        ' still leaves the fingerprint in place.
        GetBIOSNumber()
        ' Index 0 of ComboBox1 becomes UserPLCType 0, and index 0 of ComboBox2 becomes UserSBEn 0
        ' when a search starts.
        ComboBox1.SelectedIndex = 0
        ComboBox2.SelectedIndex = 0

        '当前版本号
        CurrentVersion = "191102"
        ' The version check starts at load and repeats on each timer tick until a page is read.
        Timer_CheckVersion.Start()
    End Sub

    Private Sub MenuItem_ZhuCe_Click(sender As Object, e As EventArgs) Handles MenuItem_ZhuCe.Click
    End Sub


    ''' <summary>
    ''' Validates and launches one search. Every input is copied into shared Need_* and User* fields
    ''' before the worker starts, because BgW_PeiZhi reads those fields instead of taking arguments.
    ''' </summary>
    Private Sub Btn_StartXuanXing_Click(sender As Object, e As EventArgs) Handles Btn_StartXuanXing.Click
        ' A running search keeps its needs, its result arrays and the text box.
        If BgW_PeiZhi.IsBusy Then
            MessageBox.Show("程序正在运行！")
            Exit Sub
        End If
        '载入全局变量参数
        UserPLCType = ComboBox1.SelectedIndex
        ' ComboBox2 index 0 leaves signal boards out of the search; any other index turns on the
        ' signal board pass for families 0 and 1.
        If ComboBox2.SelectedIndex = 0 Then
            UserSBEn = 0
        Else
            UserSBEn = 1
        End If

        ' RunEn is raised for this run; Button1_Click lowers it again.
        RunEn = True
        ' Each need is the count plus its margin percent, rounded up. For example, 10 DI at 15%
        ' gives 10 + 1.5 = 11.5, so Need_DINum is 12; a count of 0 stays 0 at any margin.
        Need_DINum = Math.Ceiling(CDbl(NUD_DI.Value + NUD_DI.Value * NUD_DIYuLiang.Value / 100))
        Need_DONum = Math.Ceiling(CDbl(NUD_DO.Value + NUD_DO.Value * NUD_DOYuLiang.Value / 100))
        Need_TCNum = Math.Ceiling(CDbl(User_TCNum + User_TCNum * NUD_AIYuLiang.Value / 100))
        Need_RTDNum = Math.Ceiling(CDbl(User_RTDNum + User_RTDNum * NUD_AIYuLiang.Value / 100))
        Need_INum = Math.Ceiling(CDbl(User_INum + User_INum * NUD_AIYuLiang.Value / 100))
        User_UNum = NUD_AI.Value - User_TCNum - User_RTDNum - User_INum
        Need_UNum = Math.Ceiling(CDbl(User_UNum + User_UNum * NUD_AIYuLiang.Value / 100))
        Need_AINum = Need_TCNum + Need_RTDNum + Need_INum + Need_UNum
        Need_AONum = Math.Ceiling(CDbl(NUD_AO.Value + NUD_AO.Value * NUD_AOYuLiang.Value / 100))


        ' Unregistered limits are checked on the margin-inflated totals. For example, 5 U inputs
        ' pass at 20% (5 + 1 = 6) but fail at 30% (6.5 rounds up to 7).
        If ZhuCe = False Then
            If Need_AINum > 6 Then
                MessageBox.Show("未注册版本模拟量输入点数只支持6个以下")
                Exit Sub
            End If
            If Need_AONum > 6 Then
                MessageBox.Show("未注册版本模拟量输出点数只支持6个以下")
                Exit Sub
            End If
            ' The combined limit counts all four groups. For example, 20 DI + 16 DO + 4 AI + 2 AO
            ' = 42 is refused even though both analog limits pass.
            If (Need_DINum + Need_DONum + Need_AINum + Need_AONum) > 40 Then
                MessageBox.Show("未注册版本点数只支持40个以下")
                Exit Sub
            End If
        End If
        '保存数据
        My.Settings.DI_Need_Num = NUD_DI.Value
        My.Settings.DO_Need_Num = NUD_DO.Value
        My.Settings.TC_Need_Num = User_TCNum
        My.Settings.RTD_Need_Num = User_RTDNum
        My.Settings.I_Need_Num = User_INum
        My.Settings.U_Need_Num = User_UNum
        My.Settings.AO_Need_Num = NUD_AO.Value

        My.Settings.DI_YuLiang = NUD_DIYuLiang.Value
        My.Settings.DO_YuLiang = NUD_DOYuLiang.Value
        My.Settings.AI_YuLiang = NUD_AIYuLiang.Value
        My.Settings.AO_YuLiang = NUD_AOYuLiang.Value


        ' The first line of the result box records the computed needs; the completion handlers of
        ' both workers append their output after it.
        TextBox_Result.Clear()
        TextBox_Result.AppendText("所需DI：" + Need_DINum.ToString + " 所需DO：" + Need_DONum.ToString + " 所需AI：" + Need_AINum.ToString + " 所需TC：" + Need_TCNum.ToString + " 所需RTD：" + Need_RTDNum.ToString + " 所需I：" + Need_INum.ToString + " 所需U：" + Need_UNum.ToString + " 所需AO：" + Need_AONum.ToString + vbCrLf & vbCrLf & vbCrLf & vbCrLf & vbCrLf)

        ' The result buffers are recreated empty before the worker starts, so the completion
        ' handler's scan stops at the first row whose slot 0 has no name. The buffers hold up to
        ' 5001 plans of 31 slots each.
        ReDim SavePeiZhi(5000, 30)
        ReDim SaveModuleNum(5000, 30)
        SavePeiZhi_Num = 0
        BgW_PeiZhi.RunWorkerAsync()
    End Sub

    ''' <summary>
    ''' Copies the current AI total into User_AINum before AISetDlg is shown modally.
    ''' </summary>
    Private Sub Btn_AIDetail_Click(sender As Object, e As EventArgs) Handles Btn_AIDetail.Click
        User_AINum = NUD_AI.Value
        AISetDlg.ShowDialog()

    End Sub

    Private Sub 关于ToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles 关于ToolStripMenuItem1.Click
        '显示关于对话框
        Form_About.ShowDialog()
    End Sub

    Private Sub 更新数据库ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 更新数据库ToolStripMenuItem.Click
        Form_UpdateDB.ShowDialog()
    End Sub

    ''' <summary>
    ''' Runs on a worker thread and loads eight module tables in three passes (Smart200: 3, S71200:
    ''' 3, S71500: 2), then the stored user signature. Each row is copied field by field into a new
    ''' ModuleStruct and stored at the next index of its target array, starting at 0 for every
    ''' table. Array order therefore follows the order the query returns rows.
    ''' </summary>
    Private Sub BgW_ReadDB_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles BgW_ReadDB.DoWork
        Dim SqlCon As SQLite.SQLiteConnection = New SQLite.SQLiteConnection
        Dim SqlCmd As SQLite.SQLiteCommand
        Dim SqlReader As SQLite.SQLiteDataReader = Nothing
        Dim SqlTransaction As SQLite.SQLiteTransaction = Nothing
        Dim SqlStr, ConStr As String
        Dim TableStr As String = ""
        Dim Num As Integer = 0
        Dim RowModule As ModuleVar.ModuleStruct

        '数据库文件路径
        ConStr = "Data Source  = " + Application.StartupPath + "\SiemensPLC.db;Password='<DB_PASSWORD>'"
        Try

            SqlCon.ConnectionString = ConStr
            SqlCon.Open()
            SqlCmd = SqlCon.CreateCommand
            ' All the reads share one transaction, which is committed after the last query and
            ' rolled back in the Catch.
            SqlTransaction = SqlCon.BeginTransaction()


            ' i picks the table name here and the receiving array in the Select further down; the
            ' two Select blocks must keep the same order or rows land in the wrong array.
            For i = 0 To 2
                Select Case i
                    Case 0
                        TableStr = "Smart200CPU"
                    Case 1
                        TableStr = "Smart200Module"
                    Case 2
                        TableStr = "Smart200SB"
                End Select

                SqlStr = "Select * from " + TableStr
                SqlCmd.CommandText = SqlStr
                SqlReader = SqlCmd.ExecuteReader()

                ' Num restarts at 0 for each table, so every array is filled from index 0
                ' independently.
                Num = 0
                While SqlReader.Read
                    RowModule = New ModuleVar.ModuleStruct
                    RowModule.Name = SqlReader("Name").ToString()
                    ' Numeric columns are assigned straight from the reader's Object value, so
                    ' they rely on implicit conversion to each ModuleStruct field's type.
                    RowModule.Price = SqlReader("Price")

                    RowModule.PowerType = SqlReader("PowerType").ToString()
                    RowModule.MaxExtenModule = SqlReader("MaxExtenModule")
                    RowModule.MaxSB = SqlReader("MaxSB")
                    RowModule.MaxChildren = SqlReader("MaxChildren")

                    RowModule.DINum = SqlReader("DINum")
                    RowModule.DONum = SqlReader("DONum")
                    RowModule.DOType = SqlReader("DOType")
                    RowModule.MaxDIDONum = SqlReader("MaxDIDONum")

                    RowModule.MaxAIAONum = SqlReader("MaxAIAONum")
                    RowModule.AINum = SqlReader("AINum")
                    RowModule.AI_UNum = SqlReader("AI_UNum")
                    RowModule.AI_INum = SqlReader("AI_INum")
                    RowModule.AI_RNum = SqlReader("AI_RNum")
                    RowModule.AI_RTDNum = SqlReader("AI_RTDNum")
                    RowModule.AI_TCNum = SqlReader("AI_TCNum")
                    RowModule.AIGroupNum = SqlReader("AIGroupNum")
                    RowModule.AONum = SqlReader("AONum")
                    RowModule.AOGroupNum = SqlReader("AOGroupNum")

                    RowModule.RS485Num = SqlReader("RS485Num")
                    RowModule.TCPNum = SqlReader("TCPNum")
                    RowModule.OrderID = SqlReader("OrderID")
                    Select Case i
                        Case 0
                            ' Num is not checked against the array bounds, so SmartCPU,
                            ' SmartModule and SmartSB must already have at least as many slots as
                            ' their tables have rows.
                            SmartCPU(Num) = RowModule
                        Case 1
                            SmartModule(Num) = RowModule
                        Case 2
                            SmartSB(Num) = RowModule
                    End Select
                    Num += 1
                End While
                ' Each reader is closed at the end of its pass before the same command runs the
                ' next query.
                SqlReader.Close()
            Next

            For i = 0 To 2
                Select Case i
                    Case 0
                        TableStr = "S71200CPU"
                    Case 1
                        TableStr = "S71200Module"
                    Case 2
                        TableStr = "S71200SB"
                End Select

                SqlStr = "Select * from " + TableStr
                SqlCmd.CommandText = SqlStr
                SqlReader = SqlCmd.ExecuteReader()

                Num = 0
                While SqlReader.Read
                    RowModule = New ModuleVar.ModuleStruct
                    RowModule.Name = SqlReader("Name").ToString()
                    RowModule.Price = SqlReader("Price")

                    RowModule.PowerType = SqlReader("PowerType").ToString()
                    RowModule.MaxExtenModule = SqlReader("MaxExtenModule")
                    RowModule.MaxSB = SqlReader("MaxSB")
                    RowModule.MaxChildren = SqlReader("MaxChildren")

                    RowModule.DINum = SqlReader("DINum")
                    RowModule.DONum = SqlReader("DONum")
                    RowModule.DOType = SqlReader("DOType")
                    RowModule.MaxDIDONum = SqlReader("MaxDIDONum")

                    RowModule.MaxAIAONum = SqlReader("MaxAIAONum")
                    RowModule.AINum = SqlReader("AINum")
                    RowModule.AI_UNum = SqlReader("AI_UNum")
                    RowModule.AI_INum = SqlReader("AI_INum")
                    RowModule.AI_RNum = SqlReader("AI_RNum")
                    RowModule.AI_RTDNum = SqlReader("AI_RTDNum")
                    RowModule.AI_TCNum = SqlReader("AI_TCNum")
                    RowModule.AIGroupNum = SqlReader("AIGroupNum")
                    RowModule.AONum = SqlReader("AONum")
                    RowModule.AOGroupNum = SqlReader("AOGroupNum")

                    RowModule.RS485Num = SqlReader("RS485Num")
                    RowModule.TCPNum = SqlReader("TCPNum")
                    RowModule.OrderID = SqlReader("OrderID")

                    Select Case i
                        Case 0
                            S71200CPU(Num) = RowModule
                        Case 1
                            S71200Module(Num) = RowModule
                        Case 2
                            S71200SB(Num) = RowModule
                    End Select
                    Num += 1
                End While
                SqlReader.Close()
            Next

            '读1500
            For i = 0 To 1
                Select Case i
                    Case 0
                        TableStr = "S71500CPU"
                    Case 1
                        TableStr = "S71500Module"

                End Select

                SqlStr = "Select * from " + TableStr
                SqlCmd.CommandText = SqlStr
                SqlReader = SqlCmd.ExecuteReader()

                Num = 0
                While SqlReader.Read
                    RowModule = New ModuleVar.ModuleStruct
                    RowModule.Name = SqlReader("Name").ToString()
                    RowModule.Price = SqlReader("Price")

                    RowModule.PowerType = SqlReader("PowerType").ToString()
                    RowModule.MaxExtenModule = SqlReader("MaxExtenModule")
                    RowModule.MaxSB = SqlReader("MaxSB")
                    RowModule.MaxChildren = SqlReader("MaxChildren")

                    RowModule.DINum = SqlReader("DINum")
                    RowModule.DONum = SqlReader("DONum")
                    RowModule.DOType = SqlReader("DOType")
                    RowModule.MaxDIDONum = SqlReader("MaxDIDONum")

                    RowModule.MaxAIAONum = SqlReader("MaxAIAONum")
                    RowModule.AINum = SqlReader("AINum")
                    RowModule.AI_UNum = SqlReader("AI_UNum")
                    RowModule.AI_INum = SqlReader("AI_INum")
                    RowModule.AI_RNum = SqlReader("AI_RNum")
                    RowModule.AI_RTDNum = SqlReader("AI_RTDNum")
                    RowModule.AI_TCNum = SqlReader("AI_TCNum")
                    RowModule.AIGroupNum = SqlReader("AIGroupNum")
                    RowModule.AONum = SqlReader("AONum")
                    RowModule.AOGroupNum = SqlReader("AOGroupNum")

                    RowModule.RS485Num = SqlReader("RS485Num")
                    RowModule.TCPNum = SqlReader("TCPNum")
                    RowModule.OrderID = SqlReader("OrderID")

                    Select Case i
                        Case 0
                            S71500CPU(Num) = RowModule
                        Case 1
                            S71500Module(Num) = RowModule
                    End Select
                    Num += 1
                End While
                SqlReader.Close()
            Next

            ' The rowid=1 condition yields at most one row; if there is none, UserSignature_DB
            ' keeps whatever value it had before.
            SqlStr = "Select UserSignature from UserTable where rowid=1"
            SqlCmd.CommandText = SqlStr
            SqlReader = SqlCmd.ExecuteReader()

            While SqlReader.Read
                UserSignature_DB = SqlReader("UserSignature")
            End While
            SqlReader.Close()

            SqlTransaction.Commit()
            SqlCmd.Dispose()

        Catch ex As Exception
            ' The rollback happens only when BeginTransaction was reached; a failure while opening
            ' the connection leaves SqlTransaction as Nothing.
            If SqlTransaction IsNot Nothing Then SqlTransaction.Rollback()
            MessageBox.Show(ex.ToString())
            ' The completion handler sees the failure in e.Error.
            Throw
        Finally
            ' Closes the reader of a pass that an exception interrupted; readers of finished
            ' passes were already closed inside the loops.
            If SqlReader IsNot Nothing Then SqlReader.Close()
            SqlCon.Close()
        End Try
        SqlCmd = Nothing
        SqlCon = Nothing
    End Sub

    Private Sub BgW_ReadDB_ProgressChanged(sender As Object, e As System.ComponentModel.ProgressChangedEventArgs) Handles BgW_ReadDB.ProgressChanged


    End Sub

    ''' <summary>
    ''' Runs on the UI thread after the read. SysInit runs only when the read raised no exception,
    ''' while the debug dump and the registration check below run either way.
    ''' </summary>
    Private Sub BgW_ReadDB_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BgW_ReadDB.RunWorkerCompleted
        If e.Error Is Nothing Then
            TextBox_Result.AppendText("数据库加载完成！" + vbCrLf)

            SysInit()
        End If
        ' The debug dump lists the names in each loaded array and in the per-kind Smart and S71200
        ' module arrays, adding AONum for the UI module arrays.
        If DebugMode = True Then
            TextBox_Result.AppendText(DebugStr + vbCrLf)

            For i As Integer = 0 To UBound(SmartCPU)
                TextBox_Result.AppendText(SmartCPU(i).Name + vbCrLf)
            Next
            For i As Integer = 0 To UBound(SmartModule)
                TextBox_Result.AppendText(SmartModule(i).Name + vbCrLf)
            Next

            TextBox_Result.AppendText(vbCrLf)

            For i As Integer = 0 To UBound(SmartDIModule)
                TextBox_Result.AppendText(SmartDIModule(i).Name + vbCrLf)
            Next

            TextBox_Result.AppendText(vbCrLf)

            For i As Integer = 0 To UBound(SmartDOModule)
                TextBox_Result.AppendText(SmartDOModule(i).Name + vbCrLf)
            Next

            TextBox_Result.AppendText(vbCrLf)

            For i As Integer = 0 To UBound(SmartUIModule)
                TextBox_Result.AppendText(SmartUIModule(i).Name + " " + SmartUIModule(i).AONum.ToString() + vbCrLf)
            Next

            For i As Integer = 0 To UBound(S71200CPU)
                TextBox_Result.AppendText(S71200CPU(i).Name + vbCrLf)
            Next
            For i As Integer = 0 To UBound(S71200Module)
                TextBox_Result.AppendText(S71200Module(i).Name + vbCrLf)
            Next

            TextBox_Result.AppendText(vbCrLf)

            For i As Integer = 0 To UBound(S71200DIModule)
                TextBox_Result.AppendText(S71200DIModule(i).Name + vbCrLf)
            Next

            TextBox_Result.AppendText(vbCrLf)

            For i As Integer = 0 To UBound(S71200DOModule)
                TextBox_Result.AppendText(S71200DOModule(i).Name + vbCrLf)
            Next

            TextBox_Result.AppendText(vbCrLf)

            For i As Integer = 0 To UBound(S71200UIModule)
                TextBox_Result.AppendText(S71200UIModule(i).Name + " " + S71200UIModule(i).AONum.ToString() + vbCrLf)
            Next
        End If
        '设置为未注册版本
        ZhuCe = False
        ' The signature kept in settings is tried first; the database copy is tried only when the
        ' settings copy did not register.
        UserSignature = My.Settings.UserSignature
        ' Strings of 20 characters or fewer are never passed to UserPubSub, so they leave the
        ' program unregistered.
        If UserSignature.Length > 20 Then
            UserPubSub(UserSignature)
        End If

        ' ZhuCe is read after each UserPubSub call to decide which signature won. RightSignature
        ' receives that signature, or keeps its earlier value when neither one registers.
        If ZhuCe = False Then
            If UserSignature_DB.Length > 20 Then
                UserPubSub(UserSignature_DB)
            End If
            If ZhuCe = True Then
                RightSignature = UserSignature_DB
            End If
        Else
            RightSignature = UserSignature
        End If
    End Sub

    ''' <summary>
    ''' Runs the exhaustive search on a worker thread for the family in UserPLCType: 0 uses the
    ''' Smart arrays, 1 the S71200 arrays and 2 the S71500 arrays. UserSBEn 1 adds a signal board
    ''' pass for families 0 and 1; family 2 ignores it. For each CPU, the candidate buffers are
    ''' recreated and the digital and analog searches fill them. GuiZeCheck is then called for every
    ''' pairing of a digital candidate with an analog candidate.
    ''' </summary>
    Private Sub BgW_PeiZhi_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles BgW_PeiZhi.DoWork
        ' DebugStr is cleared here and printed in full by the completion handler after the plans.
        DebugStr = ""

        ' The plan counter restarts at 0; the completion handler reads the plans back from
        ' SavePeiZhi and SaveModuleNum.
        SavePeiZhi_Num = 0
        If UserPLCType = 0 And UserSBEn = 1 Then
            For i As Integer = 0 To UBound(SmartCPU)
                'PLC CPU 计算
                For j As Integer = 0 To UBound(TempModule)
                    TempModule(j) = New ModuleVar.ModuleStruct
                    TempModuleNum(j) = 0
                Next

                ' Slot 0 always holds the CPU under test, with a count of 1.
                TempModule(0) = SmartCPU(i)
                TempModuleNum(0) = 1
                ' The candidate buffers are recreated before each search so no candidate from the
                ' previous CPU or board remains. The digital buffer holds up to 15001 candidates
                ' of 4 slots, and the analog buffer 15001 of 10.
                ReDim SavePeiZhi_DIDO(15000, 3)
                ReDim SavePeiZhi_DIDO_ModuleNum(15000, 3)
                SavePeiZhi_DIDO_Num = 0
                ReDim SavePeiZhi_AIAO(15000, 9)
                ReDim SavePeiZhi_AIAO_ModuleNum(15000, 9)
                SavePeiZhi_AIAO_Num = 0
                '得到符合数字量方案数量
                SeekPeiZhi_DIDO(Need_DINum, Need_DONum, SmartDIModule, SmartDOModule)
                '计算模拟量
                SeekPeiZhi_AIAO(Need_TCNum, Need_RTDNum, Need_UNum, Need_INum, Need_AONum, SmartTCModule, SmartRTDModule, SmartUIModule, SmartUIModule, SmartAOModule, -1)
                ' Math.Max keeps at least one pass on each side. With 3 digital and 0 analog
                ' candidates, the pairs checked are (0,0), (1,0) and (2,0), where the analog side
                ' is the empty row 0 of its fresh buffer.
                For j = 0 To Math.Max(SavePeiZhi_DIDO_Num - 1, 0)
                    For k = 0 To Math.Max(SavePeiZhi_AIAO_Num - 1, 0)
                        '检查规则
                        GuiZeCheck(j, k)
                    Next
                Next

                ' Board pass: after the CPU-only pass above, the same CPU is searched again with
                ' each signal board in slot 1, and every search restarts from fresh buffers.
                For j = 0 To UBound(SmartSB)
                    TempModule(1) = SmartSB(j)
                    TempModuleNum(1) = 1
                    ReDim SavePeiZhi_DIDO(15000, 3)
                    ReDim SavePeiZhi_DIDO_ModuleNum(15000, 3)
                    SavePeiZhi_DIDO_Num = 0
                    ReDim SavePeiZhi_AIAO(15000, 9)
                    ReDim SavePeiZhi_AIAO_ModuleNum(15000, 9)
                    SavePeiZhi_AIAO_Num = 0
                    '得到符合数字量方案数量
                    SeekPeiZhi_DIDO(Need_DINum, Need_DONum, SmartDIModule, SmartDOModule)
                    '计算模拟量
                    SeekPeiZhi_AIAO(Need_TCNum, Need_RTDNum, Need_UNum, Need_INum, Need_AONum, SmartTCModule, SmartRTDModule, SmartUIModule, SmartUIModule, SmartAOModule, -1)

                    For l = 0 To Math.Max(SavePeiZhi_DIDO_Num - 1, 0)
                        For k = 0 To Math.Max(SavePeiZhi_AIAO_Num - 1, 0)
                            '检查规则
                            GuiZeCheck(l, k)
                        Next
                    Next
                Next
            Next
        End If

        ' Same CPU-only search as the first branch, without the board pass.
        If UserPLCType = 0 And UserSBEn = 0 Then
            For i As Integer = 0 To UBound(SmartCPU)
                'PLC CPU 计算
                For j As Integer = 0 To UBound(TempModule)
                    TempModule(j) = New ModuleVar.ModuleStruct
                    TempModuleNum(j) = 0
                Next

                TempModule(0) = SmartCPU(i)
                TempModuleNum(0) = 1
                ReDim SavePeiZhi_DIDO(15000, 3)
                ReDim SavePeiZhi_DIDO_ModuleNum(15000, 3)
                SavePeiZhi_DIDO_Num = 0
                ReDim SavePeiZhi_AIAO(15000, 9)
                ReDim SavePeiZhi_AIAO_ModuleNum(15000, 9)
                SavePeiZhi_AIAO_Num = 0
                '得到符合数字量方案数量
                SeekPeiZhi_DIDO(Need_DINum, Need_DONum, SmartDIModule, SmartDOModule)
                '计算模拟量
                SeekPeiZhi_AIAO(Need_TCNum, Need_RTDNum, Need_UNum, Need_INum, Need_AONum, SmartTCModule, SmartRTDModule, SmartUIModule, SmartUIModule, SmartAOModule, -1)

                For l = 0 To Math.Max(SavePeiZhi_DIDO_Num - 1, 0)
                    For k = 0 To Math.Max(SavePeiZhi_AIAO_Num - 1, 0)
                        '检查规则
                        GuiZeCheck(l, k)
                    Next
                Next
            Next
        End If


        ' Same two-stage search as the Smart branch, over the S71200 CPU, board and module arrays.
        If UserPLCType = 1 And UserSBEn = 1 Then
            For i As Integer = 0 To UBound(S71200CPU)
                'PLC CPU 计算
                For j As Integer = 0 To UBound(TempModule)
                    TempModule(j) = New ModuleVar.ModuleStruct
                    TempModuleNum(j) = 0
                Next

                TempModule(0) = S71200CPU(i)
                TempModuleNum(0) = 1
                ReDim SavePeiZhi_DIDO(15000, 3)
                ReDim SavePeiZhi_DIDO_ModuleNum(15000, 3)
                SavePeiZhi_DIDO_Num = 0
                ReDim SavePeiZhi_AIAO(15000, 9)
                ReDim SavePeiZhi_AIAO_ModuleNum(15000, 9)
                SavePeiZhi_AIAO_Num = 0
                '得到符合数字量方案数量
                SeekPeiZhi_DIDO(Need_DINum, Need_DONum, S71200DIModule, S71200DOModule)
                '计算模拟量
                SeekPeiZhi_AIAO(Need_TCNum, Need_RTDNum, Need_UNum, Need_INum, Need_AONum, S71200TCModule, S71200RTDModule, S71200UIModule, S71200UIModule, S71200AOModule, -1)

                For l = 0 To Math.Max(SavePeiZhi_DIDO_Num - 1, 0)
                    For k = 0 To Math.Max(SavePeiZhi_AIAO_Num - 1, 0)
                        '检查规则
                        GuiZeCheck(l, k)
                    Next
                Next

                For j = 0 To UBound(S71200SB)
                    TempModule(1) = S71200SB(j)
                    TempModuleNum(1) = 1
                    ReDim SavePeiZhi_DIDO(15000, 3)
                    ReDim SavePeiZhi_DIDO_ModuleNum(15000, 3)
                    SavePeiZhi_DIDO_Num = 0
                    ReDim SavePeiZhi_AIAO(15000, 9)
                    ReDim SavePeiZhi_AIAO_ModuleNum(15000, 9)
                    SavePeiZhi_AIAO_Num = 0
                    '得到符合数字量方案数量
                    SeekPeiZhi_DIDO(Need_DINum, Need_DONum, S71200DIModule, S71200DOModule)
                    '计算模拟量
                    SeekPeiZhi_AIAO(Need_TCNum, Need_RTDNum, Need_UNum, Need_INum, Need_AONum, S71200TCModule, S71200RTDModule, S71200UIModule, S71200UIModule, S71200AOModule, -1)

                    For l = 0 To Math.Max(SavePeiZhi_DIDO_Num - 1, 0)
                        For k = 0 To Math.Max(SavePeiZhi_AIAO_Num - 1, 0)
                            '检查规则
                            GuiZeCheck(l, k)
                        Next
                    Next
                Next
            Next
        End If

        ' S71200 search without signal boards.
        If UserPLCType = 1 And UserSBEn = 0 Then
            For i As Integer = 0 To UBound(S71200CPU)
                'PLC CPU 计算
                For j As Integer = 0 To UBound(TempModule)
                    TempModule(j) = New ModuleVar.ModuleStruct
                    TempModuleNum(j) = 0
                Next

                TempModule(0) = S71200CPU(i)
                TempModuleNum(0) = 1
                ReDim SavePeiZhi_DIDO(15000, 3)
                ReDim SavePeiZhi_DIDO_ModuleNum(15000, 3)
                SavePeiZhi_DIDO_Num = 0
                ReDim SavePeiZhi_AIAO(15000, 9)
                ReDim SavePeiZhi_AIAO_ModuleNum(15000, 9)
                SavePeiZhi_AIAO_Num = 0
                '得到符合数字量方案数量
                SeekPeiZhi_DIDO(Need_DINum, Need_DONum, S71200DIModule, S71200DOModule)
                '计算模拟量
                SeekPeiZhi_AIAO(Need_TCNum, Need_RTDNum, Need_UNum, Need_INum, Need_AONum, S71200TCModule, S71200RTDModule, S71200UIModule, S71200UIModule, S71200AOModule, -1)

                For l = 0 To Math.Max(SavePeiZhi_DIDO_Num - 1, 0)
                    For k = 0 To Math.Max(SavePeiZhi_AIAO_Num - 1, 0)
                        '检查规则
                        GuiZeCheck(l, k)
                    Next
                Next
            Next


        End If

        ' The S71500 family has no board pass, so the UserSBEn value does not matter here.
        If UserPLCType = 2 Then
            For i As Integer = 0 To UBound(S71500CPU)
                'PLC CPU 计算
                For j As Integer = 0 To UBound(TempModule)
                    TempModule(j) = New ModuleVar.ModuleStruct
                    TempModuleNum(j) = 0
                Next

                TempModule(0) = S71500CPU(i)
                TempModuleNum(0) = 1
                ReDim SavePeiZhi_DIDO(15000, 3)
                ReDim SavePeiZhi_DIDO_ModuleNum(15000, 3)
                SavePeiZhi_DIDO_Num = 0
                ReDim SavePeiZhi_AIAO(15000, 9)
                ReDim SavePeiZhi_AIAO_ModuleNum(15000, 9)
                SavePeiZhi_AIAO_Num = 0
                '得到符合数字量方案数量
                SeekPeiZhi_DIDO(Need_DINum, Need_DONum, S71500DIModule, S71500DOModule)
                '计算模拟量
                SeekPeiZhi_AIAO(Need_TCNum, Need_RTDNum, Need_UNum, Need_INum, Need_AONum, S71500TCModule, S71500RTDModule, S71500UIModule, S71500UIModule, S71500AOModule, -1)

                For l = 0 To Math.Max(SavePeiZhi_DIDO_Num - 1, 0)
                    For k = 0 To Math.Max(SavePeiZhi_AIAO_Num - 1, 0)
                        '检查规则
                        GuiZeCheck(l, k)
                    Next
                Next
            Next

        End If
    End Sub

    Private Sub BgW_PeiZhi_ProgressChanged(sender As Object, e As System.ComponentModel.ProgressChangedEventArgs) Handles BgW_PeiZhi.ProgressChanged

    End Sub

    ''' <summary>
    ''' Makes two passes over the stored plans: the first finds the lowest total price, and the
    ''' second prints the plan or plans whose total equals it. A plan's total is the sum over all 31
    ''' slots of unit price times count. For example, a CPU at 1000 ×1 plus a module at 300 ×2 gives
    ''' 1600, and empty slots add 0.
    ''' </summary>
    Private Sub BgW_PeiZhi_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BgW_PeiZhi.RunWorkerCompleted
        Dim TotalPrice As Integer = 0
        ' 1,000,000 is the starting ceiling; if no stored plan costs less, LowPrice stays there
        ' and no plan is printed unless one costs exactly that.
        Dim LowPrice As Integer = 1000000

        If DebugMode = True Then
            TextBox_Result.AppendText("共有方案：" + SavePeiZhi_Num.ToString() + vbCrLf)

            For i = 0 To UBound(TempModule)
                If Not TempModule(i).Name Is Nothing Then
                    TextBox_Result.AppendText(TempModule(i).Name + " " + TempModuleNum(i).ToString() + vbCrLf)
                End If
            Next
        End If


        ' Both scans stop at the first row whose slot 0 has no name, which is where the freshly
        ' recreated buffer ends. With SavePeiZhi_Num 0, the loop still looks at row 0 and exits on
        ' its empty name.
        For j = 0 To Math.Max(SavePeiZhi_Num - 1, 0)
            If SavePeiZhi(j, 0).Name Is Nothing Then
                Exit For
            End If
            TotalPrice = 0
            For k = 0 To UBound(SavePeiZhi, 2)
                TotalPrice = TotalPrice + SavePeiZhi(j, k).Price * SaveModuleNum(j, k)
            Next
            LowPrice = Math.Min(TotalPrice, LowPrice)
        Next
        If DebugMode = True Then
            TextBox_Result.AppendText(LowPrice.ToString + vbCrLf)
        End If
        For j = 0 To Math.Max(SavePeiZhi_Num - 1, 0)
            If SavePeiZhi(j, 0).Name Is Nothing Then
                Exit For
            End If

            ' In debug mode every plan is listed with its total before the cheapest one is chosen.
            If DebugMode = True Then
                TotalPrice = 0
                For k = 0 To UBound(SavePeiZhi, 2)
                    TotalPrice = TotalPrice + SavePeiZhi(j, k).Price * SaveModuleNum(j, k)
                Next

                TextBox_Result.AppendText("配置方案" + j.ToString() + " 参考价：" + TotalPrice.ToString() + vbCrLf)
                For k = 0 To UBound(SavePeiZhi, 2)
                    If Not (SavePeiZhi(j, k).Name Is Nothing) And SaveModuleNum(j, k) > 0 Then
                        TextBox_Result.AppendText("序号：" + k.ToString() + " 名称：" + SavePeiZhi(j, k).Name.PadRight(20) + "(" & SavePeiZhi(j, k).DINum & "DI " & SavePeiZhi(j, k).DONum & "DO " & SavePeiZhi(j, k).AINum & "AI " & SavePeiZhi(j, k).AONum & "AO) 订货号：" + SavePeiZhi(j, k).OrderID + " 数量：" + SaveModuleNum(j, k).ToString() + " 参考单价：" + SavePeiZhi(j, k).Price.ToString() + vbCrLf)
                    End If

                Next
                TextBox_Result.AppendText(vbCrLf)
            End If

            TotalPrice = 0
            For k = 0 To UBound(SavePeiZhi, 2)
                TotalPrice = TotalPrice + SavePeiZhi(j, k).Price * SaveModuleNum(j, k)
            Next

            ' Only plans at the lowest total are printed; without debug mode the loop exits after
            ' the first one, so later ties are not shown.
            If TotalPrice = LowPrice Then
                TextBox_Result.AppendText("参考配置方案  参考价：" + TotalPrice.ToString() + vbCrLf)
                For k = 0 To UBound(SavePeiZhi, 2)
                    If Not (SavePeiZhi(j, k).Name Is Nothing) And SaveModuleNum(j, k) > 0 Then
                        If DebugMode = True Then
                            TextBox_Result.AppendText("序号：" + k.ToString() + " 名称：" + SavePeiZhi(j, k).Name.PadRight(20) + "(" & SavePeiZhi(j, k).DINum & "DI " & SavePeiZhi(j, k).DONum & "DO " & SavePeiZhi(j, k).AINum & "AI " & SavePeiZhi(j, k).AONum & "AO) 订货号：" + SavePeiZhi(j, k).OrderID + " 数量：" + SaveModuleNum(j, k).ToString() + " 参考单价：" + SavePeiZhi(j, k).Price.ToString() + vbCrLf)

                        End If

                    End If

                    ' Merges later slots that have the same OrderID into slot k: their counts are
                    ' added to k, they are blanked, and k keeps the larger point counts. For
                    ' example, slots 2 and 4 holding one and two of the same module become slot 2
                    ' with count 3 and slot 4 with count 0. The debug line above shows slot k
                    ' before this merge.
                    For l = k + 1 To UBound(SavePeiZhi, 2)
                        If (SavePeiZhi(j, k).OrderID = SavePeiZhi(j, l).OrderID) Then
                            SavePeiZhi(j, l).Name = Nothing
                            SavePeiZhi(j, l).OrderID = Nothing
                            SaveModuleNum(j, k) = SaveModuleNum(j, k) + SaveModuleNum(j, l)
                            SaveModuleNum(j, l) = 0
                            SavePeiZhi(j, k).DINum = Math.Max(SavePeiZhi(j, k).DINum, SavePeiZhi(j, l).DINum)
                            SavePeiZhi(j, k).DONum = Math.Max(SavePeiZhi(j, k).DONum, SavePeiZhi(j, l).DONum)
                            SavePeiZhi(j, k).AINum = Math.Max(SavePeiZhi(j, k).AINum, SavePeiZhi(j, l).AINum)
                            SavePeiZhi(j, k).AONum = Math.Max(SavePeiZhi(j, k).AONum, SavePeiZhi(j, l).AONum)
                        End If

                    Next
                Next
                TextBox_Result.AppendText(vbCrLf)

                ' Prints the merged list; blanked slots fail the Name check, so each order number
                ' appears once with its combined count.
                For k = 0 To UBound(SavePeiZhi, 2)
                    If Not (SavePeiZhi(j, k).Name Is Nothing) And SaveModuleNum(j, k) > 0 Then
                        If DebugMode = True Then
                            TextBox_Result.AppendText("序号：" + k.ToString() + " 名称：" + SavePeiZhi(j, k).Name.PadRight(20) + "(" & SavePeiZhi(j, k).DINum & "DI " & SavePeiZhi(j, k).DONum & "DO " & SavePeiZhi(j, k).AINum & "AI " & SavePeiZhi(j, k).AONum & "AO) 订货号：" + SavePeiZhi(j, k).OrderID + " 数量：" + SaveModuleNum(j, k).ToString() + " 参考单价：" + SavePeiZhi(j, k).Price.ToString() + vbCrLf)
                        Else
                            TextBox_Result.AppendText(" 名称：" + SavePeiZhi(j, k).Name.PadRight(20) + "(" & SavePeiZhi(j, k).DINum & "DI " & SavePeiZhi(j, k).DONum & "DO " & SavePeiZhi(j, k).AINum & "AI " & SavePeiZhi(j, k).AONum & "AO) 订货号：" + SavePeiZhi(j, k).OrderID + " 数量：" + SaveModuleNum(j, k).ToString() + " 参考单价：" + SavePeiZhi(j, k).Price.ToString() + vbCrLf)
                        End If


                    End If

                Next
                If DebugMode = False Then
                    Exit For
                End If

            End If
        Next

        ' Appends DebugStr as the search worker left it.
        TextBox_Result.AppendText(DebugStr + vbCrLf)
    End Sub

    ''' <summary>
    ''' Runs on the UI thread and shows the shared counters while the search worker changes them:
    ''' digital candidates | analog candidates | stored plans, then the For_Count progress and the
    ''' I_Index_* values.
    ''' </summary>
    Private Sub Timer_Refresh_Tick(sender As Object, e As EventArgs) Handles Timer_Refresh.Tick
        Dim IndexStr As String = ""

        ToolStripStatusLabel1.Text = SavePeiZhi_DIDO_Num.ToString + "|" + SavePeiZhi_AIAO_Num.ToString + "|" + SavePeiZhi_Num.ToString + "|"
        ToolStripStatusLabel2.Text = For_Count.ToString + "/" + For_Count_Total.ToString
        IndexStr = I_Index_DI0.ToString + ". " + I_Index_DI1.ToString + ". " + I_Index_DO0.ToString + ". " + I_Index_DO1.ToString + ".-- "
        IndexStr = IndexStr + I_Index_0.ToString + ". " + I_Index_1.ToString + ". " + I_Index_2.ToString + ". " + I_Index_3.ToString + ". " + I_Index_4.ToString + ". " + I_Index_5.ToString + ". "
        IndexStr = IndexStr + I_Index_6.ToString + ". " + I_Index_7.ToString + ". " + I_Index_8.ToString + ". " + I_Index_9.ToString
        ToolStripStatusLabel3.Text = IndexStr
        If ZhuCe = True Then
            ToolStripStatusLabel4.Text = "软件已注册，感谢使用！"
        Else
            ToolStripStatusLabel4.Text = "未注册！"
        End If
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        '中止运行
        RunEn = False
    End Sub


    ''' <summary>
    ''' Builds a 21-character machine fingerprint from WMI values: board serial numbers, processor
    ''' IDs, adapter MAC addresses and disk sizes, in that order, separated by spaces. Each query
    ''' has its own Try, so a failing class only drops its own part. The joined text is stripped of
    ''' spaces and colons and then sampled at quadratic positions. The result is stored in UserInfo
    ''' and also returned.
    ''' </summary>
    Public Function GetBIOSNumber() As String
        Dim strInfo As String = ""
        Dim strBIOSNumber As String = ""
        Try
            For Each oOS As ManagementObject In New ManagementObjectSearcher("Select * From Win32_BaseBoard").Get
                strInfo += oOS("SerialNumber").ToString + " "
            Next
        Catch ex As Exception
        End Try
        Try
            For Each oOS As ManagementObject In New ManagementObjectSearcher("Select * From Win32_Processor").Get
                strInfo += oOS("ProcessorId").ToString + " "
            Next
        Catch ex As Exception
        End Try
        Try
            For Each oOS As ManagementObject In New ManagementObjectSearcher("Select * From Win32_NetworkAdapterConfiguration").Get
                ' MACAddress is Nothing for adapters without one; & turns that into an empty
                ' string, whereas ToString in the loops above would throw and end that query's
                ' loop.
                strInfo += oOS("MACAddress") & " "
            Next
        Catch ex As Exception
        End Try
        Try
            For Each oOS As ManagementObject In New ManagementObjectSearcher("Select * From Win32_DiskDrive").Get
                strInfo += oOS("Size") & " "
            Next
        Catch ex As Exception
        End Try
        '处理strInfo
        UserInfo = ""
        '去除空格和冒号
        For i = 0 To strInfo.Length - 1
            ' Mid counts from 1, so character i of the zero-based loop is read at i + 1.
            If Not (Mid(strInfo, i + 1, 1) = " " Or Mid(strInfo, i + 1, 1) = ":") Then
                strBIOSNumber = strBIOSNumber + Mid(strInfo, i + 1, 1)
            End If
        Next

        ' Each position is (2i² + 4i + 5) mod length, raised to 1 when the remainder is 0 because
        ' Mid counts from 1. With a length of 10, the positions for i = 0..3 are 5, 1, 1 and 5, so
        ' characters can repeat.
        For i = 0 To 20
            '统计
            UserInfo = UserInfo + Mid(strBIOSNumber, Math.Max((2 * i * i + 4 * i + 5) Mod strBIOSNumber.Length, 1), 1)
        Next

        GetBIOSNumber = UserInfo
    End Function
    Private Sub MyPriSub(plaintext As String)

    End Sub
    ''' <summary>
    ''' Writes two uppercase hex digits per byte, in input order. For example, bytes 10 and 255 give
    ''' "0AFF".
    ''' </summary>
    Private Function BytesToHexString(ByRef input() As Byte) As String
        Dim hexString = ""
        For i As Integer = 0 To input.Length - 1
            hexString += input(i).ToString("X2")
        Next

        Return hexString.ToString()
    End Function


    Private Sub 注册ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 注册ToolStripMenuItem.Click
        Form_ZhuCe.ShowDialog()
    End Sub

    Private Sub Label17_Click(sender As Object, e As EventArgs)

    End Sub

    ''' <summary>
    ''' Downloads the page at My.Settings.VersionURL on a worker thread. It keeps the non-empty
    ''' lines between a line containing "[PLC]" and a line containing "[/PLC]"; the marker lines
    ''' themselves are not stored.
    ''' </summary>
    Private Sub CheckVersion_BgW_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles CheckVersion_BgW.DoWork

        Dim strpath As String
        Dim hwrequest As System.Net.HttpWebRequest
        Dim hwresponse As System.Net.HttpWebResponse = Nothing
        strpath = My.Settings.VersionURL
        Dim checkUri As Uri = New Uri(strpath)
        ' URLContent is reset to one empty slot before each attempt, so a failed request leaves
        ' UBound 0 and the completion handler changes nothing but UpdateContent.
        ReDim URLContent(0)

        Try

            hwrequest = System.Net.WebRequest.Create(checkUri)
            hwrequest.Method = "GET"
            hwresponse = hwrequest.GetResponse()

            hwrequest.KeepAlive = False
            Dim myrsptreader As System.IO.StreamReader
            myrsptreader = New System.IO.StreamReader(hwresponse.GetResponseStream, Encoding.Default)
            Dim strbuff As String = ""

            Dim ReadUrlContent As Integer = 0
            Dim FindFlagEn = False
            While Not myrsptreader.EndOfStream
                strbuff = myrsptreader.ReadLine()
                '接收数据，处理服务器下发的数据
                If FindFlagEn = False Then
                    If InStr(strbuff, "[PLC]") <> 0 Then
                        FindFlagEn = True
                    End If
                Else
                    '查找到数据，读取URL内容
                    If InStr(strbuff, "[/PLC]") <> 0 Then
                        Exit While
                    End If
                    If strbuff <> "" Then
                        ' The array grows by one slot per stored line; three stored lines give
                        ' UBound 2, the minimum the completion handler accepts.
                        If ReadUrlContent > UBound(URLContent) Then
                            ReDim Preserve URLContent(ReadUrlContent)
                        End If
                        URLContent(ReadUrlContent) = strbuff
                        ReadUrlContent = ReadUrlContent + 1
                    End If
                End If
            End While
            myrsptreader.Dispose()


        Catch ex As Exception
        Finally
            ' Network and read errors are swallowed, the response is closed either way, and any
            ' lines already stored stay in URLContent.
            If hwresponse IsNot Nothing Then hwresponse.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Reads the first three stored lines as version, download link and password, each through its
    ''' own regular expression; lines past the third are ignored.
    ''' </summary>
    Private Sub CheckVersion_BgW_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles CheckVersion_BgW.RunWorkerCompleted

        Dim Temp As String
        ' Looks for "LastVer:" followed by digits; the second pattern then keeps the digit run, so
        ' "LastVer:191105" sets LastVersion to "191105".
        Dim pattern As String = "\bLastVer:\d*\b"
        Dim myreg_Match As System.Text.RegularExpressions.Match

        Temp = ""

        '检查网页是否正常
        If UBound(URLContent) >= 2 Then
            ' A page that was read ends the checks, before any message box can wait for the user.
            Timer_CheckVersion.Stop()
            '版本号
            If Regex.IsMatch(URLContent(0), pattern) = True Then
                myreg_Match = Regex.Match(URLContent(0), pattern)
                Temp = myreg_Match.Value
                MessageBox.Show(Temp)
                ' Takes the digits from the "LastVer:" match.
                pattern = "\b\d+\b"
                If Regex.IsMatch(Temp, pattern) = True Then
                    myreg_Match = Regex.Match(Temp, pattern)
                    Temp = myreg_Match.Value
                    LastVersion = Temp
                End If
                MessageBox.Show("找到新版本信息！" + LastVersion)
            Else
                ' A first line without the version tag sets LastVersion to "0".
                LastVersion = "0"
                MessageBox.Show("未找到新版本信息！")
            End If
            'URL
            pattern = "\bhttps:\/\/[0-9a-zA-Z./]*\b"

            ' Only https links made of letters, digits, dots and slashes match, and the match
            ' stops at the first other character, so any text after such a character is not part
            ' of UpdateURL.
            If Regex.IsMatch(URLContent(1), pattern) = True Then
                myreg_Match = Regex.Match(URLContent(1), pattern)
                Temp = myreg_Match.Value
                UpdateURL = Temp
            Else
                UpdateURL = ""
            End If

            'Password
            pattern = "\bPassWord:[0-9a-zA-Z]*\b"

            ' Keeps only a whole run of digits after "PassWord:": "PassWord:4821" gives "4821".
            ' "PassWord:ab12" has no digit run standing alone as a word, so UpdatePassword keeps
            ' its earlier value.
            If Regex.IsMatch(URLContent(2), pattern) = True Then
                myreg_Match = Regex.Match(URLContent(2), pattern)
                Temp = myreg_Match.Value
                pattern = "\b\d+\b"
                If Regex.IsMatch(Temp, pattern) = True Then
                    myreg_Match = Regex.Match(Temp, pattern)
                    Temp = myreg_Match.Value
                    UpdatePassword = Temp
                End If
            Else
                UpdatePassword = ""
            End If
        End If

        '更新内容
        UpdateContent = ""
    End Sub

    ''' <summary>
    ''' The IsBusy check avoids calling RunWorkerAsync on a worker still waiting for a response,
    ''' which would throw InvalidOperationException.
    ''' </summary>
    Private Sub Timer_CheckVersion_Tick(sender As Object, e As EventArgs) Handles Timer_CheckVersion.Tick
        If CheckVersion_BgW.IsBusy = False Then
            CheckVersion_BgW.RunWorkerAsync()
        End If
    End Sub
End Class
