''' <summary>
''' Opens a page or URL in the desktop's program for it through xdg-open (which follows BROWSER).
''' The form's Process.Start(url) calls resolve here: Mono's shell execute of
''' System.Diagnostics.Process.Start finds xdg-open but does not run it.
''' </summary>
Friend Class Process

    Public Shared Function Start(ByVal fileName As String) As Diagnostics.Process
        Return Diagnostics.Process.Start("xdg-open", """" & fileName & """")
    End Function

End Class
