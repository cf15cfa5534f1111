''' <summary>
''' A picker drawn as a newBtn: its caption is the placeholder until the user picks one of the
''' options that a click drops down, then the picked option.
''' </summary>
Public Class ComBox
    Inherits newBtn
    Public Event MyEvents(ByVal re As String)
    Dim StrList As String = ""

    Public Sub New()
        ContextMenuStrip = New ContextMenuStrip()
    End Sub

    ''' <summary>The options, comma-separated.</summary>
    Public Property _StrList As String
        Get
            Return StrList
        End Get
        Set(ByVal value As String)
            StrList = value
            ContextMenuStrip.Items.Clear()
            For Each s As String In value.Split(","c)
                ContextMenuStrip.Items.Add(s, Nothing, AddressOf Pick)
            Next
        End Set
    End Property

    Protected Overrides Sub OnClick(ByVal e As EventArgs)
        MyBase.OnClick(e)
        ContextMenuStrip.Show(Me, 0, Height)
    End Sub

    Private Sub Pick(ByVal sender As Object, ByVal e As EventArgs)
        _MyLabelT = CType(sender, ToolStripItem).Text
        RaiseEvent MyEvents(_MyLabelT)
    End Sub
End Class
