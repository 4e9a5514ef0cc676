''' <summary>
''' Simulates a robot with left and right motors running a block program over a course image inside
''' a form. A 10 ms timer steps the program one block per tick through a 20 by 20 grid held in
''' iType, iYes, iNo, iData1 and iData2. Motor blocks set target wheel powers, timer blocks load
''' tick countdowns, and sensor blocks branch on a four-bit sensor mask. Each paint of the picture
''' box eases the powers toward their targets, moves the body along a circular arc, draws it, and
''' samples four course pixels ahead of it to rebuild that mask for later ticks. Program and course
''' loading, start and reset, the mouse and two settings files all reset or feed this shared state.
''' </summary>
Public Class simulation
    'API
    Private Declare Auto Function searchComName Lib "search_devicemanager.dll" (<System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> ByRef comName As String) As Integer


    ''' <summary>
    ''' Target wheel powers set by motor blocks; the now_ values move toward them a fraction at a
    ''' time in the paint handler, and acc_ sets that fraction.
    ''' </summary>
    Dim next_motor_power_l As Double                           'モータのパワー
    Dim next_motor_power_r As Double
    Dim now_motor_power_l As Double
    Dim now_motor_power_r As Double
    Dim acc_motor_power_l As Double                           'モータのパワーの加速度
    Dim acc_motor_power_r As Double

    ''' <summary>
    ''' Turning radius, per-paint turn step and accumulated heading in radians; angle_div divides
    ''' every turn step.
    ''' </summary>
    Dim radius As Double       'ラジアン計算用work
    Dim angle As Double
    Dim angle_sum As Double
    Dim angle_div As Double

    ''' <summary>
    ''' Start position of the body in picture-box pixels; every reset path puts ax and ay back here.
    ''' </summary>
    Dim AX_DEFULT As Double = 300
    Dim AY_DEFULT As Double = 52
    Dim ax As Double                                 'body初期座標
    Dim ay As Double
    ''' <summary>
    ''' Centre of the current turning circle, recomputed on each paint before the heading advances.
    ''' </summary>
    Dim bx As Double                                 'body移動量計算用
    Dim by As Double

    ''' <summary>
    ''' Four sensor bits (1, 2, 4, 8) rebuilt on each paint and read by sensor blocks; mode 1 lets
    ''' Timer1_Tick execute blocks, 0 stops it while the body still draws.
    ''' </summary>
    Dim sensor As Integer
    Dim mode As Integer
    ''' <summary>
    ''' Grid column and row of the block now being executed.
    ''' </summary>
    Dim ix As Integer
    Dim iy As Integer

    ''' <summary>
    ''' Countdowns in timer ticks: timer_cnt1 serves sleep blocks, timer_cnt2 serves timer set and
    ''' check blocks, and timer_flag marks a sleep already in progress.
    ''' </summary>
    Dim timer_cnt1 As Integer       'タイマー
    Dim timer_cnt2 As Integer
    Dim timer_mul As Integer
    Dim timer_flag As Integer

    Dim body(2) As Bitmap                                      '画像ファイル用
    Dim course As Bitmap

    Dim file_open_flag As Integer                             'ファイルが開かれていれば1にする

    ''' <summary>
    ''' Set to 30 after menus, loads, start and reset, and decremented once per tick, so about 300
    ''' ms; in the shown code it only makes the two picture-box mouse handlers return early.
    ''' </summary>
    Dim picture_box_no_operation_cnt As Integer 'フォーム上でイベントが発生してから、この時間の間はシミレーションは動かない
    Private Sub simulation_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.StartPosition = FormStartPosition.CenterScreen

        'シリアル番号対応　以下
        evaluation = 1

        ''シリアル番号確認 以下
        Dim comName As String = "USB Serial Port"
        ' Any result other than -1 from the DLL call clears evaluation; a -1 leaves evaluation
        ' mode on.
        Dim ret As Integer = searchComName(comName)
        If ret <> -1 Then
            evaluation = 0
        End If

        ' Evaluation mode hides the course-loading and tool menus; the timer blocks then pin
        ' timer_mul to 3 and Timer1_Tick repaints every 5 ticks.
        If evaluation = 1 Then                            '評価版かどうか
            evaluationstring = "（評価版）"
            Open2ToolStripMenuItem.Visible = False
            ToolToolStripMenuItem.Visible = False
        Else
            evaluationstring = ""

            Open2ToolStripMenuItem.Visible = True
            ToolToolStripMenuItem.Visible = True
        End If
        'シリアル番号対応　以上

        '-----------------------------------------
        acc_motor_power_l = 0.05
        acc_motor_power_r = 0.05
        timer_mul = 3
        ' Dividing every turn step by 15 also shortens the distance the body travels per paint.
        angle_div = 15
        '----------------------------------------
        mode = 0
        sensor = 0
        timer_cnt1 = 0
        timer_cnt2 = 0
        timer_flag = 0
        next_motor_power_l = 0
        next_motor_power_r = 0
        now_motor_power_l = 0
        now_motor_power_r = 0
        angle_sum = 0
        ay = AY_DEFULT
        ax = AX_DEFULT
        file_open_flag = 0

        ' Images are read from picture_s beside the executable; a missing file throws out of Load.
        body(0) = New Bitmap(My.Application.Info.DirectoryPath & "/picture_s/" & "body1.png") '指定されたデータのイメージを作成する
        body(1) = New Bitmap(My.Application.Info.DirectoryPath & "/picture_s/" & "body2.png") '指定されたデータのイメージを作成する
        course = New Bitmap(My.Application.Info.DirectoryPath & "/picture_s/" & "course.png") '指定されたデータのイメージを作成する
        PictureBox1.Image = course

        ' Settings load before block_init; block_init leaves sTimer_mul and sRacer_speed alone, so
        ' the loaded values survive.
        ini_open()
        block_init()

        Text = My.Application.Info.AssemblyName & " Ver." & My.Application.Info.Version.Major.ToString("##") & "." & My.Application.Info.Version.Minor.ToString("00") & "." & My.Application.Info.Version.Build.ToString("00") & "." & My.Application.Info.Version.Revision.ToString("00") & " " & evaluationstring
        OpenFileDialog1.InitialDirectory = System.Environment.GetFolderPath(System.Environment.SpecialFolder.Personal) & "\block_commander"

        ' Each tick runs one block and decrements the countdowns, so program timer values count
        ' ticks of about 10 ms.
        Timer1.Interval = 10 'ms
        Timer1.Enabled = True

        ' Only the first command-line argument is opened; Exit For skips the rest.
        For Each fileName As String In My.Application.CommandLineArgs
            block_init()
            sFilename = fileName
            file_open()
            Exit For
        Next

    End Sub
    ''' <summary>
    ''' Persists the timer multiplier and speed mode for the next ini_open.
    ''' </summary>
    Private Sub simulation_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        ini_save()
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Static Dim timer_cnt As Integer = 0

        ' The pending path is cleared before loading so later ticks do not reload it; the form is
        ' kept topmost through 5000 DoEvents calls so it comes to the front, then TopMost is
        ' dropped.
        If sFilenameDoubleStart <> "" Then
            Dim filename_work As String
            filename_work = sFilenameDoubleStart
            sFilenameDoubleStart = ""
            ResetToolStripMenuItem_Click(sender, e)
            block_init()
            sFilename = filename_work
            file_open()
            Me.TopMost = True
            Dim i As Integer
            For i = 0 To 4999
                Application.DoEvents()
            Next
            Me.TopMost = False
        End If

        ' Both countdowns and the mouse lockout stop at zero instead of going negative.
        If timer_cnt2 <> 0 Then
            timer_cnt2 = timer_cnt2 - 1
        End If
        If timer_cnt1 <> 0 Then
            timer_cnt1 = timer_cnt1 - 1
        End If

        If picture_box_no_operation_cnt <> 0 Then
            picture_box_no_operation_cnt = picture_box_no_operation_cnt - 1
        End If

        ' One block per tick; the listed pass-through types only follow iYes, DefAnalog follows
        ' iNo, and an empty cell sends execution back to the Start block.
        If mode = 1 Then
            Select Case iType(ix, iy)
                Case DefNone
                    block_sim_jump_start()
                Case DefStart
                    block_sim_jump_next(iYes(ix, iy))
                Case DefNop
                    block_sim_jump_next(iYes(ix, iy))
                Case DefLabel
                    block_sim_jump_next(iYes(ix, iy))
                Case DefJump
                    block_sim_jump_label()
                Case DefSensor
                    block_sim_sensor()
                Case DefMotor
                    block_sim_motor()
                Case DefTimerSet
                    block_sim_timer_set()
                Case DefTimerCheck
                    block_sim_timer_check()
                Case DefTimerSleep
                    block_sim_timer_sleep()
                Case DefBeep
                    block_sim_jump_next(iYes(ix, iy))
                Case DefMicrosw
                    block_sim_jump_next(iYes(ix, iy))
                Case DefDipsw
                    block_sim_jump_next(iYes(ix, iy))
                Case DefServo
                    block_sim_jump_next(iYes(ix, iy))
                Case DefLed
                    block_sim_jump_next(iYes(ix, iy))
                Case DefAnalog
                    block_sim_jump_next(iNo(ix, iy))
            End Select
            Debug.Print("ix=" & ix & " iy=" & iy)

        End If

        'UPDATE START
        timer_cnt += 1

        ' Body motion happens in PictureBox1_Paint, so the repaint interval sets how fast the body
        ' moves relative to program steps.
        If evaluation = 1 Then
            If timer_cnt >= 5 Then
                PictureBox1.Refresh()

                timer_cnt = 0
            End If
        Else
            ' sRacer_speed 1 repaints every 5 ticks and 5 repaints every tick; larger values also
            ' repaint every tick because timer_cnt is already at least 1.
            If timer_cnt >= (6 - CInt(sRacer_speed)) Then
                PictureBox1.Refresh()

                timer_cnt = 0
            End If
        End If
        'UPDATE END

    End Sub

    ''' <summary>
    ''' Every repaint is one motion step, including the Refresh calls from MouseDown and menus, not
    ''' only those from Timer1_Tick.
    ''' </summary>
    Private Sub PictureBox1_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PictureBox1.Paint
        Static Dim body_cnt As Integer = 0


        Dim dr_l As Double                 'モータのパワーの差分
        Dim dr_r As Double
        Dim r As Double                          'センサの座標計算用
        Dim r2 As Double
        Dim r3 As Double
        Dim x As Double
        Dim y As Double
        Dim angle_bo As Double
        Dim xsl1 As Double                       'センサの座標
        Dim ysl1 As Double
        Dim xsl2 As Double
        Dim ysl2 As Double
        Dim xsr1 As Double
        Dim ysr1 As Double
        Dim xsr2 As Double
        Dim ysr2 As Double
        Dim l As Double

        Dim pt(2) As PointF                      '本体
        ' Example: target 30, current 0 gives 1.5 after one paint and 2.925 after the next,
        ' approaching 30 geometrically.
        dr_l = (next_motor_power_l - now_motor_power_l) * acc_motor_power_l
        now_motor_power_l = now_motor_power_l + dr_l
        dr_r = (next_motor_power_r - now_motor_power_r) * acc_motor_power_r
        now_motor_power_r = now_motor_power_r + dr_r

        ' While either power is outside -1..1, the image alternates between body(0) and body(1) on
        ' every paint.
        If now_motor_power_l < -1 Or 1 < now_motor_power_l _
           Or now_motor_power_r < -1 Or 1 < now_motor_power_r Then
            If body_cnt = 0 Then
                body_cnt = 1
            Else
                body_cnt = 0
            End If
        End If

        ' When the magnitudes are within 0.0001, r is nudged so l - r below is never zero; this
        ' also fires for equal and opposite powers.
        If -0.0001 < Math.Abs(now_motor_power_l) - Math.Abs(now_motor_power_r) _
            And Math.Abs(now_motor_power_l) - Math.Abs(now_motor_power_r) < 0.0001 Then
            now_motor_power_r += 0.0001
        End If

        ' Radius is average power times -100 over the power difference; l = r = 30 nudged to
        ' 30.0001 gives about 3e7, a near-straight path, while l = 30, r = 10 gives -100.
        radius = (now_motor_power_l + now_motor_power_r) / 2 / ((now_motor_power_l - now_motor_power_r) / -100.0)
        ' Turn step is the arc angle covering the average power; at radius 3e7 and power 30 the
        ' step times radius is about 30/15 = 2 pixels per paint.
        angle = Math.Atan((now_motor_power_l + now_motor_power_r) / 2 / radius)
        angle = angle / angle_div
        ' Subtracting the radius vector at the old heading gives the circle centre; adding it back
        ' at the new heading moves the body along the arc.
        r = radius * Math.Cos(angle_sum)
        y = radius * Math.Sin(angle_sum)
        by = ay - r
        bx = ax - y
        angle_sum = angle_sum + angle
        r = radius * Math.Cos(angle_sum)
        y = radius * Math.Sin(angle_sum)
        ay = by + r
        ax = bx + y

        ' Screen y grows downward, so the drawing angle is the negated heading; heading 0 faces
        ' +x.
        angle_bo = -angle_sum
        ' Upper-left image corner sits 65 and 25 pixels back from (ax, ay) along the rotated axes;
        ' the other two corners follow from the image width and height.
        y = ax + (65 * Math.Sin(angle_bo)) - (25 * Math.Cos(angle_bo))
        r = ay - (65 * Math.Cos(angle_bo)) - (25 * Math.Sin(angle_bo))
        x = y + (body(0).Width * Math.Cos(angle_bo))  '本体の描画
        r2 = r + (body(0).Width * Math.Sin(angle_bo))
        l = y - (body(0).Height * Math.Sin(angle_bo))
        r3 = r + (body(0).Height * Math.Cos(angle_bo))
        pt(0) = New PointF(y, r)
        pt(1) = New PointF(x, r2)
        pt(2) = New PointF(l, r3)
        ' DrawImage with three points maps the bitmap onto the parallelogram upper-left,
        ' upper-right, lower-left, which rotates it by angle_bo.
        e.Graphics.DrawImage(body(body_cnt), pt)

        ' The four sensors sit 96 pixels ahead of (ax, ay) along the heading, at lateral offsets
        ' -20, -5, 5 and 20.
        l = 96
        xsl1 = (ax + (-20 * Math.Sin(angle_bo)) + (l * Math.Cos(angle_bo)))  'センサの座標計算
        ysl1 = (ay - (-20 * Math.Cos(angle_bo)) + (l * Math.Sin(angle_bo)))
        xsl2 = (ax + (-5 * Math.Sin(angle_bo)) + (l * Math.Cos(angle_bo)))
        ysl2 = (ay - (-5 * Math.Cos(angle_bo)) + (l * Math.Sin(angle_bo)))
        xsr1 = (ax + (5 * Math.Sin(angle_bo)) - (-l * Math.Cos(angle_bo)))
        ysr1 = (ay - (5 * Math.Cos(angle_bo)) - (-l * Math.Sin(angle_bo)))
        xsr2 = (ax + (20 * Math.Sin(angle_bo)) - (-l * Math.Cos(angle_bo)))
        ysr2 = (ay - (20 * Math.Cos(angle_bo)) - (-l * Math.Sin(angle_bo)))

        Dim pen_w As Double
        Try
            ' sSENSOR_NOT "0" matches pure white pixels, any other value matches pure black; only
            ' an exact opaque match sets a bit.
            If sSENSOR_NOT = "0" Then      'ノットカラー検出の時は白を黒にして判断
                pen_w = 255.0
            Else
                pen_w = 0
            End If

            ' Double coordinates are converted to Integer for GetPixel; a point off the course
            ' image throws and lands in the Catch.
            If course.GetPixel(xsl1, ysl1) = Color.FromArgb(255, pen_w, pen_w, pen_w) Then  'センサ１の座標のピクセルの色
                e.Graphics.FillEllipse(Brushes.Red, CSng(xsl1 - 3), CSng(ysl1 - 3), 6, 6)
                sensor = sensor Or 1
            Else
                e.Graphics.FillEllipse(Brushes.Black, CSng(xsl1 - 3), CSng(ysl1 - 3), 6, 6)
                sensor = sensor And (Not 1)
            End If
            If course.GetPixel(xsl2, ysl2) = Color.FromArgb(255, pen_w, pen_w, pen_w) Then  'センサ２の座標のピクセルの色
                e.Graphics.FillEllipse(Brushes.Red, CSng(xsl2 - 3), CSng(ysl2 - 3), 6, 6)
                sensor = sensor Or 2
            Else
                e.Graphics.FillEllipse(Brushes.Black, CSng(xsl2 - 3), CSng(ysl2 - 3), 6, 6)
                sensor = sensor And (Not 2)
            End If
            If course.GetPixel(xsr1, ysr1) = Color.FromArgb(255, pen_w, pen_w, pen_w) Then  'センサ３の座標のピクセルの色
                e.Graphics.FillEllipse(Brushes.Red, CSng(xsr1 - 3), CSng(ysr1 - 3), 6, 6)
                sensor = sensor Or 4
            Else
                e.Graphics.FillEllipse(Brushes.Black, CSng(xsr1 - 3), CSng(ysr1 - 3), 6, 6)
                sensor = sensor And (Not 4)
            End If
            If course.GetPixel(xsr2, ysr2) = Color.FromArgb(255, pen_w, pen_w, pen_w) Then  'センサ４の座標のピクセルの色
                e.Graphics.FillEllipse(Brushes.Red, CSng(xsr2 - 3), CSng(ysr2 - 3), 6, 6)
                sensor = sensor Or 8
            Else
                e.Graphics.FillEllipse(Brushes.Black, CSng(xsr2 - 3), CSng(ysr2 - 3), 6, 6)
                sensor = sensor And (Not 8)
            End If

        Catch
            ' Only a body position outside the picture box stops and resets the simulation; if
            ' just a sensor point is off the image, unsampled bits keep their previous values.
            If ax < 0 Or ay < 0 Or PictureBox1.Width < ax Or PictureBox1.Height < ay Then 'フィオールドアウトしたらシミュレーション停止
                mode = 0
                sensor = 0
                timer_cnt1 = 0
                timer_cnt2 = 0
                timer_flag = 0
                next_motor_power_l = 0
                next_motor_power_r = 0
                now_motor_power_l = 0
                now_motor_power_r = 0
                angle_sum = 0
                ay = AY_DEFULT
                ax = AX_DEFULT
            End If
        End Try
    End Sub
    Private Sub PictureBox1_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseDown
        If picture_box_no_operation_cnt <> 0 Then
            Exit Sub
        End If

        ' A click moves the body to the pointer while keeping its heading.
        ax = e.X
        ay = e.Y
        PictureBox1.Refresh()
    End Sub
    Private Sub PictureBox1_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseMove
        If picture_box_no_operation_cnt <> 0 Then
            Exit Sub
        End If

        ' Dragging with the left button aims the heading at the pointer; the extra PI covers
        ' pointers left of the body, e.g. a pointer 10 right and 10 up gives angle_sum = PI/4.
        If e.Button = Windows.Forms.MouseButtons.Left Then
            If ax <= e.X Then
                angle_sum = -Math.Atan((e.Y - ay) / (e.X - ax))
            Else
                angle_sum = -Math.Atan((e.Y - ay) / (e.X - ax)) + Math.PI
            End If
        End If
    End Sub
    Private Sub OpenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenToolStripMenuItem.Click
        On Error Resume Next
        OpenFileDialog1.Filter = "block file (*.blo)|*.blo"
        If OpenFileDialog1.ShowDialog() <> Windows.Forms.DialogResult.OK Then
            Exit Sub
        End If

        ' Clearing the grid first drops blocks from any earlier file and resets file_open_flag to
        ' 0 until the new load finishes.
        block_init()
        sFilename = OpenFileDialog1.FileName
        file_open()
    End Sub
    ''' <summary>
    ''' Loads sFilename into the grid, sets the title bar, and rereads motor and sensor settings so
    ''' later motor and sensor blocks use current values.
    ''' </summary>
    Private Sub file_open()
        block_open()

        If sFilename = "" Then
            Me.Text = My.Application.Info.AssemblyName & " Ver." & My.Application.Info.Version.Major.ToString("##") & "." & My.Application.Info.Version.Minor.ToString("00") & "." & My.Application.Info.Version.Build.ToString("00") & "." & My.Application.Info.Version.Revision.ToString("00") & evaluationstring
        Else
            Me.Text = System.IO.Path.GetFileName(sFilename) & " - " & My.Application.Info.AssemblyName & " Ver." & My.Application.Info.Version.Major.ToString("##") & "." & My.Application.Info.Version.Minor.ToString("00") & "." & My.Application.Info.Version.Build.ToString("00") & "." & My.Application.Info.Version.Revision.ToString("00") & evaluationstring
        End If

        Call ini_open_block_commander()

        picture_box_no_operation_cnt = 30

    End Sub

    Private Sub Open2ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Open2ToolStripMenuItem.Click
        On Error Resume Next
        OpenFileDialog1.Filter = "course file (*.png)|*.png"
        If OpenFileDialog1.ShowDialog() <> Windows.Forms.DialogResult.OK Then
            Exit Sub
        End If

        ' The old course bitmap is disposed only after the picture box has been switched to the
        ' new one.
        Dim previous As Bitmap = course
        course = New Bitmap(OpenFileDialog1.FileName)
        PictureBox1.Image = course
        If course IsNot previous Then previous.Dispose()
        ' Resets the body and timers as block_init does, but keeps the loaded grid and
        ' file_open_flag, so a program can run on the new course.
        mode = 0
        sensor = 0
        timer_cnt1 = 0
        timer_cnt2 = 0
        timer_flag = 0
        next_motor_power_l = 0
        next_motor_power_r = 0
        now_motor_power_l = 0
        now_motor_power_r = 0
        angle_sum = 0
        ay = AY_DEFULT
        ax = AX_DEFULT

        picture_box_no_operation_cnt = 30

    End Sub

    Private Sub EndToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EndToolStripMenuItem.Click
        Me.Close()
    End Sub
    Private Sub StartToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StartToolStripMenuItem.Click
        ' Start requires a completely loaded program; execution begins at the first Start block
        ' found.
        If file_open_flag = 0 Then
            MessageBox.Show("ブロックプログラムを読み込んでいません。", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        block_sim_jump_start()
        mode = 1
        picture_box_no_operation_cnt = 30

    End Sub
    Private Sub ResetToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ResetToolStripMenuItem.Click
        ' While running, reset only stops the body where it is; a second reset while stopped also
        ' returns it to the start position and heading.
        If mode = 0 Then
            ay = AY_DEFULT
            ax = AX_DEFULT
            angle_sum = 0
        End If
        mode = 0
        sensor = 0
        timer_cnt1 = 0
        timer_cnt2 = 0
        timer_flag = 0
        next_motor_power_l = 0
        next_motor_power_r = 0
        now_motor_power_l = 0
        now_motor_power_r = 0
        picture_box_no_operation_cnt = 30

    End Sub

    Private Sub OptionToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OptionToolStripMenuItem.Click
        OptionsForm.ShowDialog()
        picture_box_no_operation_cnt = 30
    End Sub

    Private Sub VersionToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VersionToolStripMenuItem.Click
        version.ShowDialog()
        picture_box_no_operation_cnt = 30
    End Sub
    ''' <summary>
    ''' Stops the simulation, restores the start position, clears the file name and zeroes all 400
    ''' grid cells.
    ''' </summary>
    Private Sub block_init()
        Dim i As Integer
        Dim j As Integer

        mode = 0
        sensor = 0
        timer_cnt1 = 0
        timer_cnt2 = 0
        timer_flag = 0
        next_motor_power_l = 0
        next_motor_power_r = 0
        now_motor_power_l = 0
        now_motor_power_r = 0
        angle_sum = 0
        ay = AY_DEFULT
        ax = AX_DEFULT
        file_open_flag = 0

        sFilename = ""

        For i = 0 To 19
            For j = 0 To 19
                iType(j, i) = 0                     'ブロックの配列
                iYes(j, i) = 0
                iNo(j, i) = 0
                iData1(j, i) = 0
                iData2(j, i) = 0
            Next j
        Next i
    End Sub
    Private Sub block_open()
        Dim i As Integer
        Dim j As Integer
        Dim x As Integer
        Dim y As Integer
        Dim block_type As Integer
        Dim block_yes As Integer
        Dim block_no As Integer
        Dim block_data1 As Integer
        Dim block_data2 As Integer


        Try
            ' File number 1 is also used by the ini routines; each one closes it before returning.
            FileOpen(1, sFilename, OpenMode.Input) 'ファイルオープン
        Catch ex As System.IO.IOException
            Exit Sub
        End Try

        ' The two header integers are read and discarded; if they fail to read, the defaults 1 and
        ' 0 are used instead. A field that is not a number closes the file and loads nothing more,
        ' so file_open_flag stays 0.
        Try
            Input(1, i) 'ファイルを読み込む
            Input(1, j)
        Catch ex As System.IO.IOException
            i = 1
            j = 0
        Catch ex As Exception
            FileClose(1)
            Exit Sub
        End Try

        ' Each record is seven integers: x, y, type, yes, no, data1, data2. A record that fails to
        ' read becomes all -1 and is dropped by the range check; a field that is not a number ends
        ' the load as in the header.
        Do Until EOF(1)
            Try
                Input(1, x) 'ファイルを読み込む
                Input(1, y)
                Input(1, block_type)
                Input(1, block_yes)
                Input(1, block_no)
                Input(1, block_data1)
                Input(1, block_data2)
            Catch ex As System.IO.IOException
                x = -1
                y = -1
                block_type = -1
                block_yes = -1
                block_no = -1
                block_data1 = -1
                block_data2 = -1
            Catch ex As Exception
                FileClose(1)
                Exit Sub
            End Try

            ' Coordinates outside 0..19, including the all -1 records, are skipped; a later record
            ' for the same cell overwrites an earlier one.
            If 0 <= x And x < 20 And 0 <= y And y < 20 Then
                iType(x, y) = block_type
                iYes(x, y) = block_yes
                iNo(x, y) = block_no
                iData1(x, y) = block_data1
                iData2(x, y) = block_data2
            End If
        Loop
        ' Reached only when every record was read, which is what lets Start run.
        file_open_flag = 1
        FileClose(1)
    End Sub
    ''' <summary>
    ''' Scans row by row from the upper left and stops at the first DefStart; with none, ix and iy
    ''' are left unchanged.
    ''' </summary>
    Private Sub block_sim_jump_start()
        Dim i As Integer
        Dim j As Integer

        For i = 0 To 19
            For j = 0 To 19
                If iType(j, i) = DefStart Then
                    ix = j
                    iy = i
                    Exit Sub
                End If
            Next j
        Next i
    End Sub
    ''' <summary>
    ''' Finds the first DefLabel, scanning row by row, whose iData1 equals the jump block's iData1;
    ''' with no match execution stays on the jump block and retries each tick.
    ''' </summary>
    Private Sub block_sim_jump_label()
        Dim i As Integer
        Dim j As Integer

        For i = 0 To 19
            For j = 0 To 19
                If iType(j, i) = DefLabel And iData1(j, i) = iData1(ix, iy) Then
                    ix = j
                    iy = i
                    Exit Sub
                End If
            Next j
        Next i
    End Sub
    ''' <summary>
    ''' Moves one cell in the given direction; any other value leaves the position unchanged, so the
    ''' same block runs again next tick.
    ''' </summary>
    Private Sub block_sim_jump_next(ByVal yesno As Integer)
        Select Case yesno
            Case DefTop
                iy = iy - 1
            Case DefRight
                ix = ix + 1
            Case DefBottom
                iy = iy + 1
            Case DefLeft
                ix = ix - 1
        End Select

        ' Leaving the grid on either axis restarts execution at the Start block.
        If ix < 0 Or 20 <= ix Then
            block_sim_jump_start()
        End If
        If iy < 0 Or 20 <= iy Then
            block_sim_jump_start()
        End If

    End Sub
    Private Sub block_sim_sensor()
        Dim work As Integer
        Dim work2 As Integer

        ' iData1 bits are ignored and the remaining bits of sensor must equal iData2; with iData1
        ' = 9 and iData2 = 2, sensor 3 gives 11 = 11 (Yes) while sensor 6 gives 15 (No).
        work = sensor Or iData1(ix, iy)
        work2 = iData2(ix, iy) Or iData1(ix, iy)
        If work = work2 Then
            block_sim_jump_next(iYes(ix, iy))
        Else
            block_sim_jump_next(iNo(ix, iy))
        End If
    End Sub
    Private Sub block_sim_motor()
        ' Block data is a percentage of the configured motor power; iData1 = 50 with sRUN_PWM_L
        ' "30" targets 15.
        next_motor_power_l = (iData1(ix, iy) * CInt(sRUN_PWM_L)) / 100
        next_motor_power_r = (iData2(ix, iy) * CInt(sRUN_PWM_R)) / 100
        block_sim_jump_next(iYes(ix, iy))
    End Sub
    Private Sub block_sim_timer_set()
        ' timer_mul comes from sTimer_mul except in evaluation mode, where it is fixed at 3.
        If evaluation = 1 Then        'timer_mulはシミュレーション用の変数　250ms*3=750ms
            timer_mul = 3
        Else
            timer_mul = sTimer_mul
        End If

        ' Values under 100 count 1 each and each step above 100 counts 10; iData1 = 120 with
        ' timer_mul 3 gives (100 + 200) * 3 = 900 ticks.
        If iData1(ix, iy) < 100 Then
            timer_cnt2 = (iData1(ix, iy) * 1) * timer_mul
        Else
            timer_cnt2 = (100 + ((iData1(ix, iy) - 100) * 10)) * timer_mul
        End If

        block_sim_jump_next(iYes(ix, iy))
    End Sub
    Private Sub block_sim_timer_check()
        Dim check_timer_cnt As Integer
        Dim ok As Integer

        If evaluation = 1 Then        'timer_mulはシミュレーション用の変数　250ms*3=750ms
            timer_mul = 3
        Else
            timer_mul = sTimer_mul
        End If

        If iData1(ix, iy) < 100 Then
            check_timer_cnt = (iData1(ix, iy) * 1) * timer_mul
        Else
            check_timer_cnt = (100 + ((iData1(ix, iy) - 100) * 10)) * timer_mul
        End If

        ok = 0
        ' Compares the converted value with the ticks left in timer_cnt2: 0 less than, 1 greater
        ' than, 2 equal, 3 not equal; any other iData2 takes the No branch.
        Select Case iData2(ix, iy)
            Case 0
                If check_timer_cnt < timer_cnt2 Then
                    ok = 1
                End If
            Case 1
                If check_timer_cnt > timer_cnt2 Then
                    ok = 1
                End If
            Case 2
                If check_timer_cnt = timer_cnt2 Then
                    ok = 1
                End If
            Case 3
                If check_timer_cnt <> timer_cnt2 Then
                    ok = 1
                End If
        End Select
        If ok = 1 Then
            block_sim_jump_next(iYes(ix, iy))
        Else
            block_sim_jump_next(iNo(ix, iy))
        End If
    End Sub

    Private Sub block_sim_timer_sleep()
        If evaluation = 1 Then        'timer_mulはシミュレーション用の変数　250ms*3=750ms
            timer_mul = 3
        Else
            timer_mul = sTimer_mul
        End If

        ' First visit loads timer_cnt1 and stays on this block; later ticks wait until the
        ' countdown hits zero, then advance and clear timer_flag for the next sleep block.
        If timer_flag = 0 Then
            If iData1(ix, iy) < 100 Then
                timer_cnt1 = (iData1(ix, iy) * 1) * timer_mul
            Else
                timer_cnt1 = (100 + ((iData1(ix, iy) - 100) * 10)) * timer_mul
            End If
            timer_flag = 1
        Else
            If timer_cnt1 = 0 Then
                block_sim_jump_next(iYes(ix, iy))
                timer_flag = 0
            End If
        End If
    End Sub

    Private Sub simulation_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' Keeps the panel filling the client area below the menu strip.
        Panel1.Width = Me.ClientRectangle.Width
        Panel1.Height = Me.ClientRectangle.Height - MenuStrip1.Height
    End Sub
    Private Sub ini_open()

        ' Defaults stay in place when the settings file is missing or has fewer values.
        sTimer_mul = "3"
        sRacer_speed = "1"
        'こちらのフォルダが作成される
        Try
            Debug.Print("Path=" & GetSettingPath())
            System.IO.Directory.CreateDirectory(GetSettingPath())
        Catch ex As Exception
            Debug.Print("フォルダを作れませんでした Path=" & GetSettingPath())
        End Try

        Try
            FileOpen(1, GetSettingPath() & "\" & My.Application.Info.AssemblyName & ".ini", OpenMode.Input) 'ファイルオープン iniファイルを使用して環境変数を復元
            Input(1, sTimer_mul)               'タイマーの時間
            Input(1, sRacer_speed)              'シミュレーションのスピードのモード
        Catch
        End Try

        ' Runs whether or not the open or reads succeeded.
        FileClose(1)                                      'ファイルクローズ
    End Sub

    Private Sub ini_open_block_commander()
        ' Reads a separate block_commander.ini under the company folder, not the file from
        ' GetSettingPath.
        Dim Path As String = System.IO.Path.Combine(
  System.Environment.GetFolderPath(System.Environment.SpecialFolder.ApplicationData),
  Application.CompanyName)

        sComport = "COM1"
        sRUN_PWM_R = "30"                                       '高速用のモータパワーR
        sRUN_PWM_L = "30"                                       '高速用のモータパワーL
        sSENSOR_NOT = "0"                                     'ノットカラー検出　0：ブラック検出　1：ホワイト検出
        sXTAL_OUTER = "0"                                      '外部クリスタル使用　0：マイコン内蔵クリスタル使用　1：外部クリスタル使用(XT1,XT2端子)

        sCOM_AUTO = "1"                                        'COMポートの自動検出  1：自動検出 　ON　　0:自動検出 OFF
        sSERVO_CENTER_TIME = "1.50"                   'サーボの中央の時間幅　センターとはスイッチ起動直後のサーボの向き
        sSERVO_RIGHT_TIME = "2.00"                   '　通常1.9msぐらい

        sBODY_TYPE = "0"
        sADVANCE_CENTER_AD = "512"

        ' Values are read in fixed order; a failed read keeps the defaults for that field and
        ' every field after it.
        Try
            FileOpen(1, Path & "\block_commander\" & "block_commander.ini", OpenMode.Input) 'ファイルオープン iniファイルを使用して環境変数を復元
            Input(1, sComport)               'COMポート

            Input(1, sRUN_PWM_R)              '高速用のモータパワーR
            Input(1, sRUN_PWM_L)              '高速用のモータパワーL

            Input(1, sSENSOR_NOT)             'ノットカラー検出　0：ブラック検出　1：ホワイト検出
            Input(1, sXTAL_OUTER)             '外部クリスタル使用　0：マイコン内蔵クリスタル使用　1：外部クリスタル使用(XT1,XT2端子)

            Input(1, sCOM_AUTO)               'COMポートの自動検出　1：自動検出 　ON　　0:自動検出 OFF
            Input(1, sSERVO_CENTER_TIME)      'サーボの中央の時間幅　センターとはスイッチ起動直後のサーボの向き
            Input(1, sSERVO_RIGHT_TIME)       '　通常1.9msぐらい

            Input(1, sBODY_TYPE)      'ボディータイプ
            Input(1, sADVANCE_CENTER_AD)      '学習データ
        Catch
        End Try

        FileClose(1)                                      'ファイルクローズ
    End Sub

    ''' <summary>
    ''' WriteLine writes both values quoted on one line, the form Input reads back in ini_open; a
    ''' failure to open the file is silent.
    ''' </summary>
    Private Sub ini_save()
        Try
            FileOpen(1, GetSettingPath() & "\" & My.Application.Info.AssemblyName & ".ini", OpenMode.Output) 'ファイルオープン
        Catch
            Exit Sub
        End Try

        Try
            WriteLine(1, sTimer_mul, sRacer_speed)          'タイマーの時間
            FileClose(1)
        Catch
            MsgBox("iniファイルが保存できません。", vbOKOnly + vbCritical)
        End Try

    End Sub
    ''' <summary>
    ''' Resolves to ApplicationData\CompanyName\AssemblyName, the folder ini_open creates and
    ''' ini_save writes into.
    ''' </summary>
    Public Shared Function GetSettingPath() As String
        Dim path As String = System.IO.Path.Combine(
  System.Environment.GetFolderPath(System.Environment.SpecialFolder.ApplicationData),
  Application.CompanyName & "\" & My.Application.Info.AssemblyName)
        Return path
    End Function

    ''' <summary>
    ''' Play and stop buttons share the start and reset menu handlers, so a second stop press also
    ''' returns the body to the start position.
    ''' </summary>
    Private Sub Button_play_Click(sender As Object, e As EventArgs) Handles Button_play.Click
        StartToolStripMenuItem_Click(sender, e)
    End Sub

    Private Sub Button_stop_Click(sender As Object, e As EventArgs) Handles Button_stop.Click
        ResetToolStripMenuItem_Click(sender, e)
    End Sub
End Class
