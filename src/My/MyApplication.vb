' When a second instance starts, the running application stores that launch's first command-line
' argument and comes to the front.
Namespace My
    Partial Friend Class MyApplication

        Private Sub MyApplication_StartupNextInstance(sender As Object, e As Microsoft.VisualBasic.ApplicationServices.StartupNextInstanceEventArgs) Handles Me.StartupNextInstance
            For Each s As String In e.CommandLine
                Global.pblock.Module1.sFilenameDoubleStart = s
                ' Only the first argument is kept.
                Exit For
            Next
            e.BringToForeground = True
        End Sub
    End Class
End Namespace
