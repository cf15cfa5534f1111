''' <summary>
''' A list of rows in Details view with grid lines, inside a one-pixel border.
''' </summary>
Public Class NewListView
    Inherits BorderBox
    ''' <summary>A click on a cell: d carries the row's name and result, NowAct the cell's text.</summary>
    Public Event ItemSelect(ByVal d As DoLib.DoInfo, ByVal NowAct As String)
    Dim WithEvents Lv As New ListView With {.Dock = DockStyle.Fill, .View = View.Details, .GridLines = True, .BorderStyle = BorderStyle.None}
    Dim WiList() As String = {}

    Public Sub New()
        Controls.Add(Lv)
    End Sub

    ''' <summary>Full-row selection.</summary>
    Public Property _IsSel As Boolean
        Get
            Return Lv.FullRowSelect
        End Get
        Set(ByVal value As Boolean)
            Lv.FullRowSelect = value
        End Set
    End Property

    ''' <summary>Setting it appends one row with these cells; an empty array adds none.</summary>
    Public Property _WiList As String()
        Get
            Return WiList
        End Get
        Set(ByVal value As String())
            WiList = value
            If value.Length > 0 Then Lv.Items.Add(New ListViewItem(value))
        End Set
    End Property

    ''' <summary>Adds one column a title, such as "a|b|c".</summary>
    Public Sub AddTit(ByVal tits As String)
        For Each t As String In tits.Split("|"c)
            Lv.Columns.Add(t, 100)
        Next
    End Sub

    ''' <summary>Removes the rows and keeps the columns.</summary>
    Public Sub clear()
        Lv.Items.Clear()
    End Sub

    ''' <summary>
    ''' Asks where to save, offering name.csv, then writes the titles line and each row,
    ''' comma-separated, in UTF-8; writes nothing when the user cancels.
    ''' </summary>
    Public Sub SaveCsv(ByVal name As String)
        Using dlg As New SaveFileDialog With {.FileName = name & ".csv", .Filter = "CSV|*.csv"}
            If dlg.ShowDialog() <> DialogResult.OK Then Exit Sub
            Dim lines As New List(Of String) From {String.Join(",", Lv.Columns.Cast(Of ColumnHeader).Select(Function(c) c.Text))}
            For Each it As ListViewItem In Lv.Items
                lines.Add(String.Join(",", it.SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(s) s.Text)))
            Next
            IO.File.WriteAllLines(dlg.FileName, lines, System.Text.Encoding.UTF8)
        End Using
    End Sub

    Private Sub Lv_MouseClick(ByVal sender As Object, ByVal e As MouseEventArgs) Handles Lv.MouseClick
        Dim h As ListViewHitTestInfo = Lv.HitTest(e.Location)
        If h.SubItem Is Nothing Then Exit Sub
        RaiseEvent ItemSelect(New DoLib.DoInfo With {.Dname = h.Item.SubItems(1).Text, .IsReg = h.Item.SubItems(2).Text}, h.SubItem.Text)
    End Sub
End Class
