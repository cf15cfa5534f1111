''' <summary>
''' The VIP edition's own fixed values.
''' </summary>
Module SoftInfo
    ''' <summary>The window's title.</summary>
    Public Const Soft_Name As String = "拼音域名批量查询（VIP版）"
    ''' <summary>The banner strip's page.</summary>
    Public Const Ad_Url As String = "https://www.namesilo.com/"
    ''' <summary>A registrar's page, to which a free name is appended.</summary>
    Public Const DoReg_Page As String = "https://www.namesilo.com/domain/search-domains?query="
End Module
