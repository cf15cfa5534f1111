''' <summary>
''' A control whose child fills it inside a one-pixel border.
''' </summary>
Public Class BorderBox
    Inherits UserControl

    Public Sub New()
        Padding = New Padding(1)
    End Sub

    ''' <summary>The border's colour.</summary>
    Public Property _BoderColor As Color
        Get
            Return BackColor
        End Get
        Set(ByVal value As Color)
            BackColor = value
        End Set
    End Property
End Class
