''' <summary>
''' A button drawn as its background image, with an icon at its left and a label beside it.
''' </summary>
Public Class newBtn
    Inherits UserControl
    Dim Ico As Image
    Dim LabelT As String = ""

    Public Property _bIco As Image
        Get
            Return Ico
        End Get
        Set(ByVal value As Image)
            Ico = value
            Invalidate()
        End Set
    End Property

    Public Property _MyLabelT As String
        Get
            Return LabelT
        End Get
        Set(ByVal value As String)
            LabelT = value
            Invalidate()
        End Set
    End Property

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        MyBase.OnPaint(e)
        Dim x As Integer = 6
        If Ico IsNot Nothing Then
            e.Graphics.DrawImage(Ico, x, (Height - Ico.Height) \ 2)
            x += Ico.Width + 4
        End If
        TextRenderer.DrawText(e.Graphics, LabelT, Font, New Point(x, (Height - Font.Height) \ 2), ForeColor)
    End Sub
End Class
