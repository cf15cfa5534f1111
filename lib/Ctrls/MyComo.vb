''' <summary>
''' A drop-down list of suffixes, each shown with its dot.
''' </summary>
Public Class MyComo
    Inherits ComboBox
    Dim CmList As String = ""

    Public Sub New()
        DropDownStyle = ComboBoxStyle.DropDownList
    End Sub

    ''' <summary>The suffixes, comma-separated without dots; the first is selected.</summary>
    Public Property _CmList As String
        Get
            Return CmList
        End Get
        Set(ByVal value As String)
            CmList = value
            Items.Clear()
            For Each s As String In value.Split(","c)
                Items.Add("." & s)
            Next
            SelectedIndex = 0
        End Set
    End Property

    ''' <summary>The drop-down's height in pixels.</summary>
    Public Property _MaxHi As String
        Get
            Return CStr(DropDownHeight)
        End Get
        Set(ByVal value As String)
            DropDownHeight = CInt(value)
        End Set
    End Property

    ''' <summary>The selected entry, such as .COM.</summary>
    Public Property _selDo As String
        Get
            Return CStr(SelectedItem)
        End Get
        Set(ByVal value As String)
            SelectedItem = value
        End Set
    End Property
End Class
