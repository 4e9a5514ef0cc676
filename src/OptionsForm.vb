''' <summary>
''' A settings dialog for shared values (the right and left PWM values, the timer multiplier, the
''' racer speed and the sSENSOR_NOT flag), which are kept as strings. When the form is shown, each
''' value is copied into a text box and into a vertical scrollbar. Each scrollbar is inverted
''' (position = maximum minus value), so higher values sit nearer the top. Scrolling rewrites the
''' matching text box. Only OK copies the text boxes back to the shared values, so Cancel leaves
''' them unchanged.
''' </summary>
Public Class OptionsForm
    Private Sub OptionsForm_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' The title is rebuilt each time the form becomes active.
        Me.Text = My.Application.Info.AssemblyName & evaluationstring
    End Sub

    Private Sub OptionsForm_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Me.AcceptButton = CommandOk
        Me.CancelButton = CommandCancel
    End Sub

    Private Sub OptionsForm_Shown(sender As Object, e As System.EventArgs) Handles MyBase.Shown
        ' Example: sRUN_PWM_R "30" puts 30 in the text box and 70 on the scrollbar.
        TextBox_Right.Text = CInt(sRUN_PWM_R)
        VScrollBar1.Value = 100 - CInt(sRUN_PWM_R)
        TextBox_Left.Text = CInt(sRUN_PWM_L)
        VScrollBar2.Value = 100 - CInt(sRUN_PWM_L)
        TextBox_TimerMul.Text = CInt(sTimer_mul)
        ' Example: sTimer_mul "3" sets the scrollbar to 8.
        VScrollBar_TimerMul.Value = 11 - CInt(sTimer_mul)
        TextBox_Speed.Text = CInt(sRacer_speed)
        VScrollBar_Speed.Value = 6 - CInt(sRacer_speed)
        ' Any value other than "0" selects RadioButton2.
        If sSENSOR_NOT = "0" Then
            RadioButton1.Checked = True
        Else
            RadioButton2.Checked = True
        End If
    End Sub

    Private Sub CommandOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CommandOk.Click
        ' The text is stored exactly as typed, with no range check.
        sRUN_PWM_R = TextBox_Right.Text
        sRUN_PWM_L = TextBox_Left.Text
        sTimer_mul = TextBox_TimerMul.Text
        sRacer_speed = TextBox_Speed.Text
        If RadioButton1.Checked Then
            sSENSOR_NOT = "0"
        Else
            sSENSOR_NOT = "1"
        End If
        Me.Close()
    End Sub

    Private Sub CommandCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CommandCancel.Click
        Me.Close()
    End Sub

    Private Sub VScrollBar1_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles VScrollBar1.Scroll
        ' This reverses the mapping used in Shown: NewValue 70 gives 30.
        TextBox_Right.Text = 100 - e.NewValue
    End Sub

    Private Sub VScrollBar2_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles VScrollBar2.Scroll
        TextBox_Left.Text = 100 - e.NewValue
    End Sub

    Private Sub VScrollBar_TimerMul_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles VScrollBar_TimerMul.Scroll
        TextBox_TimerMul.Text = 11 - e.NewValue
    End Sub

    Private Sub VScrollBar_Speed_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles VScrollBar_Speed.Scroll
        ' Example: NewValue 2 gives speed 4.
        TextBox_Speed.Text = 6 - e.NewValue
    End Sub

    Private Sub TextBox_Left_PreviewKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs) Handles TextBox_Left.PreviewKeyDown

    End Sub

    Private Sub TextBox_Right_PreviewKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs) Handles TextBox_Right.PreviewKeyDown

    End Sub
End Class
