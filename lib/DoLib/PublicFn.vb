''' <summary>
''' The state and helpers that both editions share while a run goes on.
''' </summary>
Public Module PublicFn
    ''' <summary>A run is active; clearing it ends the run.</summary>
    Public AppIsRun As Boolean
    ''' <summary>The run waits while this is True.</summary>
    Public rulePause As Boolean
    ''' <summary>The registration page's prefix, to which a name is appended.</summary>
    Public DoReg_Page As String = ""

    ''' <summary>
    ''' The picked option's text with its blanks removed.
    ''' </summary>
    Public Function ReplaceK(ByVal s As String) As String
        Return s.Replace(" ", "")
    End Function

    ''' <summary>
    ''' Opens the address in the user's browser. Mono's shell execute cannot open an address, so on
    ''' Unix it is handed to xdg-open.
    ''' </summary>
    Public Sub OpenUrl(ByVal url As String)
        If Environment.OSVersion.Platform = PlatformID.Unix Then
            Process.Start("xdg-open", """" & url & """")
        Else
            Process.Start(url)
        End If
    End Sub
End Module
