Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
''' <summary>
''' Form showing the assembly name and four-part version, closed by Button1.
''' </summary>
Friend Class version
	Inherits System.Windows.Forms.Form

    Private Sub version_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated

        'アプリケーション情報から、バージョンを表示
        Me.Text = My.Application.Info.AssemblyName & " Ver." & My.Application.Info.Version.Major.ToString("##") & "." & My.Application.Info.Version.Minor.ToString("00") & "." & My.Application.Info.Version.Build.ToString("00") & "." & My.Application.Info.Version.Revision.ToString("00")

        'アプリケーション情報から、バージョンを表示
        Me.LabelApplication.Text = My.Application.Info.AssemblyName & " Ver." & My.Application.Info.Version.Major.ToString("##") & "." & My.Application.Info.Version.Minor.ToString("00") & "." & My.Application.Info.Version.Build.ToString("00") & "." & My.Application.Info.Version.Revision.ToString("00")

    End Sub

    ''' <summary>
    ''' Button1 only closes the form; the form keeps no other state.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Close()

    End Sub
End Class
