Imports DoLib
Public Class MainForm
    ''' <summary>
    ''' ListI and NoRegNum number the rows of the two result lists separately, so each list starts
    ''' at 1; both are reset to 0 when a new run starts.
    ''' </summary>
    Dim ListI As Integer = 0
    Dim NoRegNum As Integer = 0
    ''' <summary>
    ''' GR holds the ByGroup of the current run; each start builds a new one and attaches the event
    ''' handlers to it.
    ''' </summary>
    Dim GR As ByGroup
    Dim MyDelegate As System.Threading.ThreadStart
    ''' <summary>
    ''' The thread runs GR.Gabb, so the events of GR arrive off the UI thread.
    ''' </summary>
    Dim MyThread As System.Threading.Thread
    Delegate Sub SetTxt(ByVal lab As String, ByVal str As String)
    Public Delegate Sub DelegateHandlerLi(ByVal str As ArrayList)
    Public Delegate Sub DelegateHandler(ByVal str As DoInfo)
    Public Delegate Sub EndGroup(ByVal str As String)
    Dim NowOpenUrl As String = ""

    Public Sub New()
        InitializeComponent()
        AddHandler NewBtn1.Click, AddressOf NewBtn1_Click
    End Sub

    Private Sub MainForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '设置标题文字
        Me.Text = Soft_Name
        ' This keeps a maximized window within the screen's working area instead of covering the
        ' whole screen.
        Me.MaximizedBounds = Screen.PrimaryScreen.WorkingArea
        Dim myset As New MoluForm.FormSet(Me, True, Me.Text, True)
        myset._CtrlType = MoluForm.FormCtrl.CtlType.HitBox
        NewListView1.AddTit("序号|域名|查询结果|注册时间|更新时间|到期时间")
        NewListView2.AddTit("序号|域名|查询结果|立即注册")
        Dim dod As New domain
        ' SuffStr separates items with "|", and the combo control is given them separated by
        ' commas.
        MyComo1._CmList = dod.SuffStr.Replace("|", ",")
        Try
            ' If reading or assigning Ad_Url fails, the error is ignored so the form still
            ' finishes loading.
            WebBox1._Url = Ad_Url
        Catch ex As Exception

        End Try

    End Sub

    Private Sub PictureBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.Click

    End Sub

    Private Sub NewBtn1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            ' While a run is active, this button only pauses or resumes it.
            If Not AppIsRun Then
                ListI = 0
                NoRegNum = 0
                NewListView1.clear()
                NewListView2.clear()
                ' Every early exit below sets the flag back, or the next click would be read as a pause.
                AppIsRun = True
                ' ReplaceK is applied to both length combos; if either still shows the prompt
                ' text, no length has been chosen and the run is refused.
                Dim P1 As String = ReplaceK(ComBox4._MyLabelT)
                Dim P2 As String = ReplaceK(ComBox1._MyLabelT)
                If P1 = "字符长度" Or P2 = "字符长度" Then
                    MsgBox("请选择字符长度")
                    AppIsRun = False
                    Exit Sub
                End If
                Dim P3 As String = ComBox2._MyLabelT
                If P3 = "组合方式" Then
                    MsgBox("请选择组合方式")
                    AppIsRun = False
                    Exit Sub
                End If
                ' The selected suffix is lower-cased before it is handed to ByGroup, along with
                ' both lengths and the combination mode.
                GR = New ByGroup(P1, P2, P3, LCase(MyComo1._selDo))
                ' The handlers are attached before the thread starts, so no result or end event
                ' can be raised before anything is listening.
                AddHandler GR.MyEvent, AddressOf MyRule_MyEvent
                AddHandler GR.MyEnd, AddressOf EndQuery
                MyDelegate = New System.Threading.ThreadStart(AddressOf GR.Gabb)
                MyThread = New System.Threading.Thread(MyDelegate)
                MyThread.Start()
                NewBtn1._bIco = My.Resources.playback_pause_icon_32
                NewBtn1._MyLabelT = "暂停"
                ' The pause flag is cleared so a pause left over from an earlier run does not hold
                ' up the new one.
                rulePause = False
            ElseIf Not rulePause Then
                NewBtn1._bIco = My.Resources.playback_play_icon_32
                NewBtn1._MyLabelT = "继续"
                rulePause = True
            Else
                NewBtn1._bIco = My.Resources.playback_pause_icon_32
                NewBtn1._MyLabelT = "暂停"
                rulePause = False
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub NewBtn1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewBtn1.Load
    End Sub

    Private Sub ComBox2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComBox2.Load
    End Sub

    Private Sub ComBox2_MyEvents(ByVal re As String) Handles ComBox2.MyEvents
    End Sub
    Private Sub MyRule_MyEvent(ByVal DoIni As DoInfo)
        Try
            ' Invoke runs FillList on the UI thread and blocks the worker until it returns, which
            ' keeps the row counters updated one result at a time.
            Me.Invoke(New DelegateHandler(AddressOf FillList), DoIni)
        Catch ex As Exception

        End Try
       
    End Sub
    Private Sub FillList(ByVal D As DoInfo)
        Try
            ' Only the exact text "已被注册" goes to the first list; any other IsReg value goes to the
            ' second. For example, results of registered, free, registered are numbered 1 and 2 in
            ' the first list and 1 in the second.
            If D.IsReg = "已被注册" Then
                ListI += 1
                Dim ldata() As String = New String() {ListI, D.Dname, D.IsReg, D.RegTime, D.UpTime, D.OverTime}
                NewListView1._WiList = ldata
            Else
                NoRegNum += 1
                ' The last cell text must match the check in NewListView2_ItemSelect, or clicks
                ' will not open the registration page.
                Dim ldata() As String = New String() {NoRegNum, D.Dname, D.IsReg, "点击注册"}
                NewListView2._WiList = ldata
            End If
        Catch ex As Exception
        End Try

    End Sub
    Private Sub EndQuery(ByVal str As String)
        Try
            ' This is the same marshalling as in MyRule_MyEvent, so EndFill can change the button
            ' safely.
            Me.Invoke(New EndGroup(AddressOf EndFill), str)
        Catch ex As Exception
        End Try

    End Sub
    Private Sub EndFill(ByVal str As String)
        Try
            NewBtn1._bIco = My.Resources.playback_play_icon_32
            NewBtn1._MyLabelT = "开始"
            rulePause = False
        Catch ex As Exception
        End Try
    End Sub
    Private Sub NewListView2_ItemSelect(ByVal d As DoInfo, ByVal NowAct As String) Handles NewListView2.ItemSelect
        If NowAct = "点击注册" Then
            ' The registration URL is DoReg_Page with the domain name appended directly, so
            ' DoReg_Page must already end where the name belongs.
            Call OpenUrl(DoReg_Page & d.Dname)
        End If
    End Sub

    Private Sub NewBtn2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewBtn2.Click
      
            NewBtn1._bIco = My.Resources.playback_play_icon_32
            NewBtn1._MyLabelT = "开始"
            ' Stopping works only by clearing AppIsRun, so the next click on NewBtn1 starts a
            ' fresh run.
            AppIsRun = False
    End Sub

    Private Sub NewBtn2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewBtn2.Load

    End Sub

    Private Sub NewBtn3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewBtn3.Click
        '保存已注册域名
       NewListView1.SaveCsv("已注册域名")
       
    End Sub

    Private Sub NewBtn3_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewBtn3.Load
    End Sub

    Private Sub NewBtn4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewBtn4.Click
        '保存未注册域名
        NewListView2.SaveCsv("未注册域名")
      
   
    End Sub
End Class
