''' <summary>
''' A web page inside a one-pixel border.
''' </summary>
Public Class WebBox
    Inherits BorderBox
    Dim WithEvents Browser As New WebBrowser With {.Dock = DockStyle.Fill}
    Dim Url As String = ""

    Public Sub New()
        Controls.Add(Browser)
    End Sub

    ''' <summary>The scroll bars.</summary>
    Public Property _ShowBar As Boolean
        Get
            Return Browser.ScrollBarsEnabled
        End Get
        Set(ByVal value As Boolean)
            Browser.ScrollBarsEnabled = value
        End Set
    End Property

    ''' <summary>When True, a page's request for a new window opens in the user's browser instead.</summary>
    Public Property _NewWindow As Boolean

    ''' <summary>Navigates to the address; one that is not a valid address throws.</summary>
    Public Property _Url As String
        Get
            Return Url
        End Get
        Set(ByVal value As String)
            Browser.Navigate(New Uri(value))
            Url = value
        End Set
    End Property

    Private Sub Browser_NewWindow(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Browser.NewWindow
        If Not _NewWindow Then Exit Sub
        e.Cancel = True
        DoLib.PublicFn.OpenUrl(Browser.StatusText)
    End Sub
End Class
