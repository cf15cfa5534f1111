Imports System.Reflection

''' <summary>
''' Drives the windows as a user would: clicks, picks, answers the dialogs that a click opens, and
''' pumps the message loop while a run goes on.
''' </summary>
Module Ui
    Private Const Hidden As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance

    Public Sub Click(ByVal c As Control)
        GetType(Control).GetMethod("OnClick", Hidden).Invoke(c, {EventArgs.Empty})
    End Sub

    ''' <summary>Drops a ComBox's options down and picks one.</summary>
    Public Sub Pick(ByVal c As Ctrls.ComBox, ByVal opt As String)
        Click(c)
        c.ContextMenuStrip.Items.Cast(Of ToolStripItem)().First(Function(i) i.Text = opt).PerformClick()
    End Sub

    Public Function Lv(ByVal l As Ctrls.NewListView) As ListView
        Return CType(l.Controls(0), ListView)
    End Function

    Public Function Cells(ByVal l As Ctrls.NewListView, ByVal row As Integer) As String()
        Return Lv(l).Items(row).SubItems.Cast(Of ListViewItem.ListViewSubItem)().Select(Function(s) s.Text).ToArray()
    End Function

    Public Sub ClickCell(ByVal l As Ctrls.NewListView, ByVal row As Integer, ByVal col As Integer)
        Dim r As Rectangle = Lv(l).Items(row).SubItems(col).Bounds
        GetType(Control).GetMethod("OnMouseClick", Hidden).Invoke(Lv(l), {New MouseEventArgs(MouseButtons.Left, 1, r.X + 3, r.Y + 3, 0)})
    End Sub

    ''' <summary>Pumps the message loop until done holds, for twenty seconds at most.</summary>
    Public Function Pump(ByVal done As Func(Of Boolean), Optional ByVal seconds As Double = 20) As Boolean
        Dim until As Date = Now.AddSeconds(seconds)
        Do Until done() OrElse Now > until
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop
        Return done()
    End Function

    ''' <summary>Runs act and hands the first modal window that it opens to answer.</summary>
    Private Sub Answer(ByVal act As Action, ByVal answer As Action(Of Form))
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               Dim f As Form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(x) x.Modal)
                               If f Is Nothing Then Return
                               t.Stop()
                               answer(f)
                           End Sub
        t.Start()
        act()
        t.Stop()
    End Sub

    ''' <summary>The text of the message box that act shows, closed at once; Nothing when none shows.</summary>
    Public Function Message(ByVal act As Action) As String
        Dim text As String = Nothing
        Answer(act, Sub(f)
                        text = CStr(f.GetType().GetField("msgbox_text", Hidden).GetValue(f))
                        f.Close()
                    End Sub)
        Return text
    End Function

    ''' <summary>
    ''' Runs act, answers its save dialog with the path, or cancels it when path is Nothing, and
    ''' returns the file name that the dialog offered.
    ''' </summary>
    Public Function SaveAs(ByVal act As Action, ByVal path As String) As String
        Dim offered As String = Nothing
        Answer(act, Sub(f)
                        Dim name As ComboBox = f.Controls.OfType(Of ComboBox)().First(Function(c) c.Text.EndsWith(".csv"))
                        offered = name.Text
                        name.Text = path
                        f.Controls.OfType(Of Button)().First(Function(b) b.Text = If(path Is Nothing, "Cancel", "Save")).PerformClick()
                    End Sub)
        Return offered
    End Function

    ''' <summary>Shows the control alone on a form.</summary>
    Public Function Host(ByVal c As Control) As Form
        Dim f As New Form With {.ClientSize = New Size(600, 300)}
        c.Dock = DockStyle.Fill
        f.Controls.Add(c)
        f.Show()
        Return f
    End Function
End Module
