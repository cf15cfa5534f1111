' Runs a domain search and shows the results in two list views. On load, the form sets the list
' headers and starts a FileToList reader on a background thread. The reader reports label/value
' pairs, which are marshaled back to set the title, a web box URL and the registration page
' prefix. The start button builds a DoLib.ByGroup from the chosen lengths, combination mode and
' suffix, then runs its Gabb method on a worker thread. Each DoInfo it raises through MyEvent is
' invoked onto the UI thread into FillList, which sorts results by registration status. The
' buttons switch between start, pause/continue and stop by setting the shared PublicFn flags
' AppIsRun and rulePause.
Imports DoLib
Imports MoluForm
Imports System.Threading

Public Class MainForm
    ''' <summary>
    ''' Running row numbers for the registered list (ListI) and the other list (NoRegNum); both are
    ''' reset to 0 at each start and incremented in FillList.
    ''' </summary>
    Dim ListI As Integer = 0
    Dim NoRegNum As Integer = 0
    Dim theBg As FormSet
    Dim MyDelegate As ThreadStart
    Dim MyThread As Thread
    Dim NowOpenUrl As String = ""
    ''' <summary>
    ''' Delegate signatures used with Invoke to move worker-thread callbacks onto the UI thread.
    ''' </summary>
    Public Delegate Sub DelegateHandler(ByVal str As DoLib.DoInfo)
    Public Delegate Sub DelegateHandlerLi(ByVal str As ArrayList)
    Public Delegate Sub SetTxt(ByVal lab As String, ByVal str As String)

    Private Sub MainForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            MaximizedBounds = Screen.PrimaryScreen.WorkingArea
            theBg = New FormSet(Me, True, Text, True)
            theBg._CtrlType = MoluForm.FormCtrl.CtlType.NoCtrl

            ' Column titles are pipe-separated. The last column of the second list holds the
            ' action text that NewListView2_ItemSelect compares against.
            Me.NewListView1.AddTit("序号|域名|查询结果|注册时间|更新时间|到期时间")
            Me.NewListView2.AddTit("序号|域名|查询结果|立即注册")
            getPara()
        Catch ex As Exception

        End Try


    End Sub

    Private Sub PictureBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.Click

    End Sub

    Private Sub NewBtn1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewBtn1.Click

        Try
            ' A click while idle starts a new run; a click while AppIsRun is True only toggles
            ' pause.
            If Not PublicFn.AppIsRun Then
                ListI = 0
                NoRegNum = 0
                Me.NewListView1.clear()
                Me.NewListView2.clear()
                ' The flag is set before validation, so each early exit must set it back to False.
                PublicFn.AppIsRun = True
                Dim P1 As String = PublicFn.ReplaceK(ComBox4._MyLabelT)
                Dim P2 As String = PublicFn.ReplaceK(ComBox1._MyLabelT)
                ' If the placeholder text is still shown, no length was picked.
                If P1 = "字符长度" Or P2 = "字符长度" Then
                    MsgBox("请选择字符长度")
                    PublicFn.AppIsRun = False
                    Exit Sub
                End If
                Dim P3 As String = ComBox2._MyLabelT
                If P3 = "组合方式" Then
                    MsgBox("请选择组合方式")
                    PublicFn.AppIsRun = False
                    Exit Sub
                End If

                Dim P4 As String = LCase(MyComo1._selDo)
                Dim MyRule As New DoLib.ByGroup(P1, P2, P3, P4)
                ' The handler is attached before the thread starts, so no result raised by Gabb is
                ' missed.
                AddHandler MyRule.MyEvent, AddressOf MyRule_MyEvent
                Dim MyThread As New Thread(AddressOf MyRule.Gabb)
                MyThread.Start()
                NewBtn1._bIco = My.Resources.playback_pause_icon_32
                NewBtn1._MyLabelT = "暂停"
                PublicFn.rulePause = False
            Else
                If Not PublicFn.rulePause Then
                    NewBtn1._bIco = My.Resources.playback_play_icon_32
                    NewBtn1._MyLabelT = "继续"
                    PublicFn.rulePause = True
                Else
                    NewBtn1._bIco = My.Resources.playback_pause_icon_32
                    NewBtn1._MyLabelT = "暂停"
                    PublicFn.rulePause = False
                End If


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

#Region "委托用于接收线程"

    Private Sub MyRule_MyEvent(ByVal re As DoLib.DoInfo)
        Try
            ' Invoke blocks the worker until FillList finishes, so rows are added in the order
            ' results arrive.
            Me.Invoke(New DelegateHandler(AddressOf FillList), re)
        Catch ex As Exception

        End Try
    End Sub


#End Region

    Private Sub FillList(ByVal D As DoLib.DoInfo)
        Try


            ' Each list keeps its own counter. For example, a registered result followed by an
            ' unregistered one gets row 1 in NewListView1 and row 1 in NewListView2.
            If D.IsReg = "已被注册" Then
                ListI = ListI + 1
                Dim txtLi() As String = {ListI, D.Dname, D.IsReg, D.RegTime, D.UpTime, D.OverTime}
                NewListView1._WiList = txtLi
            Else
                NoRegNum = NoRegNum + 1
                Dim txtLi() As String = {NoRegNum, D.Dname, D.IsReg, "点击注册"}
                Me.NewListView2._WiList = txtLi
            End If
        Catch ex As Exception

        End Try

    End Sub

    Private Sub NewListView2_ItemSelect(ByVal D As DoLib.DoInfo, ByVal NowAct As String) Handles NewListView2.ItemSelect
        If NowAct = "点击注册" Then
            ' The URL is the DoReg_Page prefix followed by the domain name. SetTxtBox sets the
            ' prefix once getPara's reader reports it.
            PublicFn.OpenUrl(PublicFn.DoReg_Page + D.Dname)
        End If
    End Sub


    Private Sub NewBtn2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewBtn2.Click
        NewBtn1._bIco = My.Resources.playback_play_icon_32
        NewBtn1._MyLabelT = "开始"
        ' Clearing AppIsRun makes the next NewBtn1 click start a fresh run.
        PublicFn.AppIsRun = False
    End Sub

    Private Sub NewBtn2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewBtn2.Load

    End Sub

    Private Sub NewBtn3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewBtn3.Click
        NewListView1.SaveCsv("已注册域名")
    End Sub



    Private Sub NewBtn4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewBtn4.Click
        NewListView2.SaveCsv("未注册域名")
    End Sub

#Region "获取参数"

    Private Sub getPara()
        Try
            ' Age.dll is read from the application folder on its own thread, so loading the form
            ' is not held up.
            Dim myAge As New DoLib.FileToList(Application.StartupPath + "\Age.dll")
            AddHandler myAge.MyReturn, AddressOf GetAll_MyReturn
            Dim MyThread As New Thread(AddressOf myAge.GetList)
            MyThread.Start()
        Catch ex As Exception

        End Try

    End Sub

    Private Sub GetAll_MyReturn(ByVal lab As String, ByVal re As String)
        Me.Invoke(New SetTxt(AddressOf SetTxtBox), lab, re)
    End Sub

    Private Sub SetTxtBox(ByVal lab As String, ByVal str As String)
        Try
            ' Labels other than these three are ignored.
            Select Case lab
                Case "FreeChinese_name"
                    theBg._SetTit = str
                Case "FreeChinese_ad"
                    WebBox1._Url = str
                Case "DoReg_Page"
                    PublicFn.DoReg_Page = str
            End Select

        Catch ex As Exception
            ' This handler shows errors to the user, while the other handlers catch exceptions and
            ' discard them.
            MsgBox(ex.Message)
        End Try

    End Sub


#End Region
End Class
