''' <summary>
''' Holds the catalogue tables, user needs and search buffers that the program shares, and runs the
''' selection search over them. SysInit trims the loaded tables and splits each family's expansion
''' modules by point kind. SeekPeiZhi_DIDO and SeekPeiZhi_AIAO then enumerate minimal digital and
''' analog module sets into SavePeiZhi_DIDO and SavePeiZhi_AIAO, measured against the CPU and board
''' already placed in TempModule(0) and (1). GuiZeCheck joins one set of each with that CPU and
''' board and keeps the combinations that pass the CPU limits in SavePeiZhi. The private Seek fields
''' hold one search at a time, and clearing RunEn stops either stage early.
''' </summary>
Module ModuleVar
    '模块参数，每个字段对应数据库表中的一列
    Public Structure ModuleStruct
        Public Name As String
        Public Price As Integer
        Public PowerType As String
        Public MaxExtenModule As Integer
        Public MaxSB As Integer
        Public MaxChildren As Integer
        Public DINum As Integer
        Public DONum As Integer
        Public DOType As String
        Public MaxDIDONum As Integer
        Public MaxAIAONum As Integer
        Public AINum As Integer
        Public AI_UNum As Integer
        Public AI_INum As Integer
        Public AI_RNum As Integer
        Public AI_RTDNum As Integer
        Public AI_TCNum As Integer
        Public AIGroupNum As Integer
        Public AONum As Integer
        Public AOGroupNum As Integer
        Public RS485Num As Integer
        Public TCPNum As Integer
        Public OrderID As String
    End Structure

    '调试模式
    Public DebugMode As Boolean
    Public DebugStr As String = ""

    '数据库中的表，SysInit 截去未读到的行
    Public SmartCPU(199) As ModuleStruct
    Public SmartModule(199) As ModuleStruct
    Public SmartSB(199) As ModuleStruct
    Public S71200CPU(199) As ModuleStruct
    Public S71200Module(199) As ModuleStruct
    Public S71200SB(199) As ModuleStruct
    Public S71500CPU(199) As ModuleStruct
    Public S71500Module(199) As ModuleStruct

    '按类型分类的扩展模块
    Public SmartDIModule(), SmartDOModule(), SmartTCModule(), SmartRTDModule(), SmartUIModule(), SmartAOModule() As ModuleStruct
    Public S71200DIModule(), S71200DOModule(), S71200TCModule(), S71200RTDModule(), S71200UIModule(), S71200AOModule() As ModuleStruct
    Public S71500DIModule(), S71500DOModule(), S71500TCModule(), S71500RTDModule(), S71500UIModule(), S71500AOModule() As ModuleStruct

    '用户输入
    Public UserPLCType As Integer
    Public UserSBEn As Integer
    Public User_AINum, User_TCNum, User_RTDNum, User_INum, User_UNum As Integer
    '加上余量后的需求点数
    Public Need_DINum, Need_DONum, Need_AINum, Need_TCNum, Need_RTDNum, Need_INum, Need_UNum, Need_AONum As Integer

    '运行使能，中止按钮将其清除
    Public RunEn As Boolean

    '当前配置：0 CPU，1 信号板，2-5 数字量模块，6-15 模拟量模块
    Public TempModule(30) As ModuleStruct
    ''' <summary>
    ''' Count of each slot's module; 0 marks an empty slot, and AddPoints with count 0 adds nothing.
    ''' </summary>
    Public TempModuleNum(30) As Integer

    '数字量方案，0-1 DI 模块，2-3 DO 模块
    Public SavePeiZhi_DIDO(15000, 3) As ModuleStruct
    Public SavePeiZhi_DIDO_ModuleNum(15000, 3) As Integer
    Public SavePeiZhi_DIDO_Num As Integer
    '模拟量方案，每类两个：TC、RTD、U、I、AO
    Public SavePeiZhi_AIAO(15000, 9) As ModuleStruct
    Public SavePeiZhi_AIAO_ModuleNum(15000, 9) As Integer
    Public SavePeiZhi_AIAO_Num As Integer
    '符合规则的配置
    Public SavePeiZhi(5000, 30) As ModuleStruct
    Public SaveModuleNum(5000, 30) As Integer
    Public SavePeiZhi_Num As Integer

    '进度和循环序号，状态栏显示
    Public For_Count, For_Count_Total As Integer
    ''' <summary>
    ''' ShowIndex sets these to the module index that each slot is trying, or to -1 while the slot
    ''' is left empty.
    ''' </summary>
    Public I_Index_DI0, I_Index_DI1, I_Index_DO0, I_Index_DO1 As Integer
    Public I_Index_0, I_Index_1, I_Index_2, I_Index_3, I_Index_4, I_Index_5, I_Index_6, I_Index_7, I_Index_8, I_Index_9 As Integer

    '注册信息
    Public ZhuCe As Boolean
    Public PubKey As String
    Public UserInfo As String = ""
    Public UserSignature As String = ""
    Public UserSignature_DB As String = ""
    Public RightSignature As String = ""

    '版本信息
    Public CurrentVersion As String = ""
    Public LastVersion As String = ""
    Public UpdateURL As String = ""
    Public UpdatePassword As String = ""
    Public UpdateContent As String = ""
    Public URLContent() As String = {""}

    '搜索中的方案：每个槽位的可选模块、需求、已有点数和已选模块
    Private SeekLists()() As ModuleStruct
    ''' <summary>
    ''' The need, base and total arrays follow the Points order. SeekTotal is SeekBase plus each
    ''' chosen module times its count.
    ''' </summary>
    Private SeekNeed(), SeekBase(), SeekTotal(), SeekIndex(), SeekWorkNum() As Integer
    Private SeekWork() As ModuleStruct
    ''' <summary>
    ''' Expansion modules in the current partial set, held against the CPU's MaxExtenModule.
    ''' </summary>
    Private SeekUsed As Integer

    ''' <summary>
    ''' Trims each table to the rows read and sorts each family's expansion modules by kind. A
    ''' module stands in every list it fits.
    ''' </summary>
    Public Sub SysInit()
        TrimTable(SmartCPU) : TrimTable(SmartModule) : TrimTable(SmartSB)
        TrimTable(S71200CPU) : TrimTable(S71200Module) : TrimTable(S71200SB)
        TrimTable(S71500CPU) : TrimTable(S71500Module)
        SortModules(SmartModule, SmartDIModule, SmartDOModule, SmartTCModule, SmartRTDModule, SmartUIModule, SmartAOModule)
        SortModules(S71200Module, S71200DIModule, S71200DOModule, S71200TCModule, S71200RTDModule, S71200UIModule, S71200AOModule)
        SortModules(S71500Module, S71500DIModule, S71500DOModule, S71500TCModule, S71500RTDModule, S71500UIModule, S71500AOModule)
    End Sub

    '行从 0 开始连续存放，第一个无名称的行之后都未读到
    Private Sub TrimTable(ByRef table() As ModuleStruct)
        Dim rows As Integer = 0
        ' AndAlso keeps table(rows) from being read once rows passes the last index of a full
        ' table.
        While rows <= UBound(table) AndAlso table(rows).Name IsNot Nothing
            rows += 1
        End While
        ' An empty first row gives rows = 0, and ReDim Preserve table(-1) then leaves an empty
        ' array.
        ReDim Preserve table(rows - 1)
    End Sub

    Private Sub SortModules(table() As ModuleStruct, ByRef di() As ModuleStruct, ByRef dout() As ModuleStruct, ByRef tc() As ModuleStruct, ByRef rtd() As ModuleStruct, ByRef ui() As ModuleStruct, ByRef ao() As ModuleStruct)
        ' Each list keeps table order, which decides which module FillSlot may pair after which.
        di = table.Where(Function(m) m.DINum > 0).ToArray()
        dout = table.Where(Function(m) m.DONum > 0).ToArray()
        tc = table.Where(Function(m) m.AI_TCNum > 0).ToArray()
        rtd = table.Where(Function(m) m.AI_RTDNum > 0).ToArray()
        ui = table.Where(Function(m) m.AI_UNum > 0 Or m.AI_INum > 0).ToArray()
        ao = table.Where(Function(m) m.AONum > 0).ToArray()
    End Sub

    ''' <summary>
    ''' Stores in SavePeiZhi_DIDO the sets of up to two DI and two DO module types that, with
    ''' TempModule, cover the DI and DO needs, each set minimal.
    ''' </summary>
    Public Sub SeekPeiZhi_DIDO(needDI As Integer, needDO As Integer, diList() As ModuleStruct, doList() As ModuleStruct)
        ' Slots 0-1 take DI modules and slots 2-3 DO modules. Only the DI and DO needs are set, so
        ' any analog points a chosen module brings are ignored.
        Seek(True, {diList, diList, doList, doList}, {needDI, needDO, 0, 0, 0, 0, 0, 0}, -1)
    End Sub

    ''' <summary>
    ''' Stores in SavePeiZhi_AIAO the sets of up to two module types per analog kind (TC, RTD, U,
    ''' I, AO) that, with TempModule, meet the analog needs, each set minimal. The search fills
    ''' the slots after the one given; the callers pass -1.
    ''' </summary>
    Public Sub SeekPeiZhi_AIAO(needTC As Integer, needRTD As Integer, needU As Integer, needI As Integer, needAO As Integer, tcList() As ModuleStruct, rtdList() As ModuleStruct, uList() As ModuleStruct, iList() As ModuleStruct, aoList() As ModuleStruct, slot As Integer)
        Seek(False, {tcList, tcList, rtdList, rtdList, uList, uList, iList, iList, aoList, aoList}, {0, 0, needTC + needRTD + needU + needI, needTC, needRTD, needU, needI, needAO}, slot)
    End Sub

    Private Sub Seek(digital As Boolean, lists()() As ModuleStruct, need() As Integer, slot As Integer)
        SeekLists = lists
        SeekNeed = need
        SeekBase = New Integer(7) {}
        SeekUsed = 0
        'CPU 和信号板；其余槽位是上一次规则检查留下的
        For s = 0 To 1
            AddPoints(SeekBase, TempModule(s), TempModuleNum(s))
        Next
        '已无需补充时不存方案，调用者只检查 CPU 和信号板
        If Covers(SeekBase, need) Then Return
        ' Clone gives SeekTotal its own array, so FillSlot's adding and removing leaves SeekBase
        ' at the CPU-and-board points that UsefulCount measures from.
        SeekTotal = SeekBase.Clone()
        SeekIndex = New Integer(UBound(lists)) {}
        SeekWorkNum = New Integer(UBound(lists)) {}
        SeekWork = New ModuleStruct(UBound(lists)) {}
        FillSlot(digital, slot + 1)
    End Sub

    '每个槽位可空；同类的第二个槽位只在第一个之后，取更靠后的模块
    Private Sub FillSlot(digital As Boolean, slot As Integer)
        ' Once RunEn is cleared, every pending call returns at once and the recursion unwinds
        ' without storing more sets.
        If RunEn = False Then Return
        ' Every slot now has a choice, possibly empty, so this is one complete candidate for
        ' StoreSet to judge.
        If slot > UBound(SeekLists) Then
            If digital Then
                StoreSet(SavePeiZhi_DIDO, SavePeiZhi_DIDO_ModuleNum, SavePeiZhi_DIDO_Num)
            Else
                StoreSet(SavePeiZhi_AIAO, SavePeiZhi_AIAO_ModuleNum, SavePeiZhi_AIAO_Num)
            End If
            Return
        End If
        ' The first branch leaves this slot empty. Each call resets its slot on exit, so
        ' SeekWorkNum(slot) is 0 here and a following odd slot returns without filling.
        ShowIndex(digital, slot, -1)
        FillSlot(digital, slot + 1)
        Dim first As Integer = 0
        If slot Mod 2 = 1 Then
            ' An odd slot is the second of its kind. With its pair's first slot empty it stays
            ' empty, so a single type always sits in the even slot and no set is stored twice.
            If SeekWorkNum(slot - 1) = 0 Then Return
            ' Starting after the first slot's index keeps the two types distinct and ordered: with
            ' indices 0 and 2 chosen, the pair (2, 0) is never tried.
            first = SeekIndex(slot - 1) + 1
        End If
        For t = first To UBound(SeekLists(slot))
            SeekIndex(slot) = t
            ShowIndex(digital, slot, t)
            SeekWork(slot) = SeekLists(slot)(t)
            ' c runs up to the count past which the module is surplus, capped by the expansion
            ' places still free. A CPU with MaxExtenModule 0 gives an empty range, so only
            ' all-empty sets are reached.
            For c = 1 To Math.Min(UsefulCount(SeekWork(slot)), TempModule(0).MaxExtenModule - SeekUsed)
                SeekWorkNum(slot) = c
                ' Adding, recursing and then subtracting the same c returns SeekTotal and SeekUsed
                ' exactly to their state before this choice.
                AddPoints(SeekTotal, SeekWork(slot), c)
                SeekUsed += c
                FillSlot(digital, slot + 1)
                AddPoints(SeekTotal, SeekWork(slot), -c)
                SeekUsed -= c
            Next
        Next
        ' The reset keeps a later empty branch for this slot from storing a stale module, and lets
        ' the next odd slot see this one as empty.
        SeekWork(slot) = New ModuleStruct
        SeekWorkNum(slot) = 0
    End Sub

    '超过此数量时，少一个也能单独补足该模块所提供的各项点数，方案不是最小的
    Private Function UsefulCount(m As ModuleStruct) As Integer
        ' For each kind the module supplies, this finds how many of the module alone close the gap
        ' left by the CPU and board, and takes the largest. For example, need DI 20, base 14 and
        ' module DI 8 give ceil(6/8) = 1. A module supplying only kinds already met gives 0 and is
        ' never chosen.
        Dim p = Points(m)
        UsefulCount = 0
        For q = 0 To 7
            If p(q) > 0 Then
                UsefulCount = Math.Max(UsefulCount, CInt(Math.Ceiling(Math.Max(SeekNeed(q) - SeekBase(q), 0) / p(q))))
            End If
        Next
    End Function

    '存入满足需求且最小的方案：任何一个模块减少一个都不再满足
    Private Sub StoreSet(save(,) As ModuleStruct, saveNum(,) As Integer, ByRef count As Integer)
        If Not Covers(SeekTotal, SeekNeed) Then Return
        ' Each unit removed for the test is added back straight away, so SeekTotal leaves as it
        ' came; the first spare unit ends the method.
        For s = 0 To UBound(SeekWork)
            If SeekWorkNum(s) > 0 Then
                AddPoints(SeekTotal, SeekWork(s), -1)
                Dim stillCovers = Covers(SeekTotal, SeekNeed)
                AddPoints(SeekTotal, SeekWork(s), 1)
                If stillCovers Then Return
            End If
        Next
        SaveRow(save, saveNum, count, SeekWork, SeekWorkNum)
    End Sub

    '存入下一行，缓冲区满时舍去
    Private Sub SaveRow(save(,) As ModuleStruct, saveNum(,) As Integer, ByRef count As Integer, modules() As ModuleStruct, nums() As Integer)
        If count > UBound(save, 1) Then Return
        For s = 0 To UBound(modules)
            ' ModuleStruct is a structure, so each cell gets its own copy of the fields, and later
            ' changes to TempModule or SeekWork do not reach stored rows.
            save(count, s) = modules(s)
            saveNum(count, s) = nums(s)
        Next
        count += 1
    End Sub

    ''' <summary>
    ''' Only slots 0-3 (digital) and 0-9 (analog) are published; other slot numbers change nothing.
    ''' </summary>
    Private Sub ShowIndex(digital As Boolean, slot As Integer, t As Integer)
        If digital Then
            Select Case slot
                Case 0 : I_Index_DI0 = t
                Case 1 : I_Index_DI1 = t
                Case 2 : I_Index_DO0 = t
                Case 3 : I_Index_DO1 = t
            End Select
        Else
            Select Case slot
                Case 0 : I_Index_0 = t
                Case 1 : I_Index_1 = t
                Case 2 : I_Index_2 = t
                Case 3 : I_Index_3 = t
                Case 4 : I_Index_4 = t
                Case 5 : I_Index_5 = t
                Case 6 : I_Index_6 = t
                Case 7 : I_Index_7 = t
                Case 8 : I_Index_8 = t
                Case 9 : I_Index_9 = t
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Puts digital set j and analog set k after the CPU and board in TempModule and keeps the
    ''' configuration in SavePeiZhi when it meets every need within the CPU's limits.
    ''' </summary>
    Public Sub GuiZeCheck(j As Integer, k As Integer)
        If RunEn = False Then Return
        ' For_Count is the one-based place of pair (j, k) in row-major order. With 3 digital and 4
        ' analog sets, j = 1 and k = 2 give 1*4 + 2 + 1 = 7 of 12. Max(…, 1) keeps the total at
        ' least 1 when a search stored no set.
        For_Count_Total = Math.Max(SavePeiZhi_DIDO_Num, 1) * Math.Max(SavePeiZhi_AIAO_Num, 1)
        For_Count = j * Math.Max(SavePeiZhi_AIAO_Num, 1) + k + 1
        For s = 0 To 3
            ' Slots 2-15 are overwritten on each call. A set's unused columns carry count 0, so
            ' their modules add no points.
            TempModule(2 + s) = SavePeiZhi_DIDO(j, s)
            TempModuleNum(2 + s) = SavePeiZhi_DIDO_ModuleNum(j, s)
        Next
        For s = 0 To 9
            TempModule(6 + s) = SavePeiZhi_AIAO(k, s)
            TempModuleNum(6 + s) = SavePeiZhi_AIAO_ModuleNum(k, s)
        Next

        ' total counts the CPU's and board's own points too, while modules skips slots 0 and 1,
        ' since only expansion modules count against MaxExtenModule.
        Dim total(7) As Integer
        Dim modules As Integer = 0
        For s = 0 To UBound(TempModule)
            AddPoints(total, TempModule(s), TempModuleNum(s))
            If s >= 2 Then modules += TempModuleNum(s)
        Next
        Dim cpu = TempModule(0)
        '点数满足需求（U/I 可选的通道只计一次，由 AI 总数检查）
        If Not Covers(total, {Need_DINum, Need_DONum, Need_AINum, Need_TCNum, Need_RTDNum, Need_UNum, Need_INum, Need_AONum}) Then Return
        '扩展模块和信号板数量
        If modules > cpu.MaxExtenModule Then Return
        ' A board slot with count 0 passes whatever MaxSB is.
        If TempModuleNum(1) > 0 And cpu.MaxSB < 1 Then Return
        'CPU 最大点数
        If total(0) + total(1) > cpu.MaxDIDONum Or total(2) + total(7) > cpu.MaxAIAONum Then Return
        SaveRow(SavePeiZhi, SaveModuleNum, SavePeiZhi_Num, TempModule, TempModuleNum)
    End Sub

    '点数顺序：DI、DO、AI、TC、RTD、U、I、AO
    Private Function Points(m As ModuleStruct) As Integer()
        Return {m.DINum, m.DONum, m.AINum, m.AI_TCNum, m.AI_RTDNum, m.AI_UNum, m.AI_INum, m.AONum}
    End Function

    Private Sub AddPoints(total() As Integer, m As ModuleStruct, count As Integer)
        Dim p = Points(m)
        For q = 0 To 7
            ' A negative count subtracts, which is how FillSlot and StoreSet undo a choice.
            total(q) += p(q) * count
        Next
    End Sub

    Private Function Covers(total() As Integer, need() As Integer) As Boolean
        For q = 0 To 7
            ' Each of the eight kinds must be met on its own; a surplus in one does not offset a
            ' shortfall in another.
            If total(q) < need(q) Then Return False
        Next
        Return True
    End Function

    ''' <summary>
    ''' Checks the registration code against the machine code with the public key: an RSA
    ''' signature (PKCS#1 v1.5, SHA-1) over UserInfo, written as two hex digits a byte. A code
    ''' that verifies sets ZhuCe; any other leaves it as it was.
    ''' </summary>
    Public Sub UserPubSub(signature As String)
        Try
            ' Two characters make each byte, so an odd trailing character is ignored ("abc" gives
            ' one byte) and an empty code gives an empty array.
            Dim sig(signature.Length \ 2 - 1) As Byte
            For i = 0 To UBound(sig)
                ' A non-hex pair makes Convert.ToByte throw. The empty Catch swallows this like
                ' any other failure, including a PubKey that FromXmlString cannot read.
                sig(i) = Convert.ToByte(signature.Substring(2 * i, 2), 16)
            Next
            Using rsa As New Security.Cryptography.RSACryptoServiceProvider()
                rsa.FromXmlString(PubKey)
                ' The machine code is hashed as its UTF-8 bytes, so a valid code must be a
                ' signature over exactly this string.
                If rsa.VerifyData(Text.Encoding.UTF8.GetBytes(UserInfo), "SHA1", sig) Then
                    ZhuCe = True
                End If
            End Using
        Catch ex As Exception
        End Try
    End Sub
End Module
