' Stand-in for System.Diagnostics.Process.Start of a URL, which Mono 6.8 no longer hands on to
' the desktop's opener (it looks for a file named like the URL and fails with "Cannot find the
' specified file"). Only what DravoVo calls: Start(fileName), handing the name on to xdg-open.
' Compiled into DravoVo when not building on Windows; Friend, so only DravoVo sees it.

Namespace Global.System.Diagnostics

    Friend Class Process
        Public Shared Sub Start(ByVal fileName As String)
            Shell("xdg-open """ & fileName & """")
        End Sub
    End Class

End Namespace
