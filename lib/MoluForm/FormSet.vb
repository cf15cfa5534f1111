''' <summary>
''' Dresses a form: it keeps its own window frame, shows the title in its title bar and is
''' resizable or not.
''' </summary>
Public Class FormSet
    Dim Frm As Form

    ''' <param name="b1">Shows the maximize box.</param>
    ''' <param name="b2">Shows the minimize box.</param>
    Public Sub New(ByVal frm As Form, ByVal b1 As Boolean, ByVal title As String, ByVal b2 As Boolean)
        Me.Frm = frm
        frm.MaximizeBox = b1
        frm.MinimizeBox = b2
        _SetTit = title
    End Sub

    ''' <summary>HitBox lets the user drag the window's edges to resize it; NoCtrl keeps its size.</summary>
    Public WriteOnly Property _CtrlType As FormCtrl.CtlType
        Set(ByVal value As FormCtrl.CtlType)
            Frm.FormBorderStyle = If(value = FormCtrl.CtlType.HitBox, FormBorderStyle.Sizable, FormBorderStyle.FixedSingle)
        End Set
    End Property

    ''' <summary>The title shown.</summary>
    Public WriteOnly Property _SetTit As String
        Set(ByVal value As String)
            Frm.Text = value
        End Set
    End Property
End Class

Public Class FormCtrl
    Public Enum CtlType
        HitBox
        NoCtrl
    End Enum
End Class
