Imports System.IO
Imports System.Reflection
Imports System.Collections.ObjectModel
Imports Microsoft.VisualBasic.ApplicationServices

''' <summary>One test for each job of the main window, driven through its menus and buttons.</summary>
Public Class JobTests
    ''' <summary>start, then a label 1, full motor and a jump back to the label.</summary>
    Private Shared ReadOnly Program As String() = {"1,0", "0,0,1,0,0,0,0", "1,0,3,0,0,1,0", "2,0,6,0,0,100,100", "3,0,4,0,0,1,0"}

    ''' <summary>
    ''' Runs the control's own mouse handlers by calling the protected OnMouseDown or OnMouseMove
    ''' through reflection, with a single left-button press at (x, y), so no real pointer or focus
    ''' is needed.
    ''' </summary>
    Private Shared Sub Click(c As Control, x As Integer, y As Integer, Optional move As Boolean = False)
        Dim args As New MouseEventArgs(MouseButtons.Left, 1, x, y, 0)
        GetType(Control).GetMethod(If(move, "OnMouseMove", "OnMouseDown"), BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(c, {args})
    End Sub

    ''' <summary>
    ''' Opens a file through the program's open dialog, as a user picks it and presses Open. Mono's dialog
    ''' makes thumbnails of image files on a thread that holds a lock while it waits for this thread to
    ''' draw each one; Open waits for the same lock, so pressed meanwhile it would wait for good. It is
    ''' pressed with that lock held here, taken once the drawing that waits for it is done.
    ''' </summary>
    Private Shared Sub PickFile(item As ToolStripMenuItem, dialog As OpenFileDialog, file As String)
        ' Setting FileName before the dialog opens preselects the file, so the handler below only
        ' has to press Open.
        dialog.FileName = file
        Harness.WhileModal(Sub() item.PerformClick(),
                           Sub(d)
                               ' These are private fields of Mono's dialog, read through Hidden;
                               ' when there is no thumbnail creator, a fresh object stands in, and
                               ' TryEnter takes it at once.
                               Dim view = GetType(FileDialog).GetField("mwfFileView", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(dialog)
                               Dim thumbs = Hidden(view, "thumbCreator")
                               Dim drawing = If(thumbs Is Nothing, New Object(), Hidden(thumbs, "lockobject"))
                               ' Tries the lock for 10 ms at a time and pumps messages in between,
                               ' so the thumbnail thread's drawing requests on this thread can
                               ' finish and it can let the lock go.
                               While Not Threading.Monitor.TryEnter(drawing, 10)
                                   Application.DoEvents()
                               End While
                               ' The Finally releases the lock even if no Open button is found
                               ' (First throws) or the click fails, so the thumbnail thread is not
                               ' left blocked.
                               Try
                                   d.Controls.OfType(Of Button)().First(Function(b) b.Text = "Open").PerformClick()
                               Finally
                                   Threading.Monitor.Exit(drawing)
                               End Try
                           End Sub)
    End Sub

    ''' <summary>
    ''' Reads a non-public instance field by name; a name the type does not have makes GetField
    ''' return Nothing and the call fail.
    ''' </summary>
    Private Shared Function Hidden(o As Object, field As String) As Object
        Return o.GetType().GetField(field, BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(o)
    End Function

    <Fact>
    Public Sub StartLoadsCourseCarAndSettingsInEvaluationMode()
        Using h As New Harness()
            ' The settings file is written before Start so that the window's load finds it; its
            ' two quoted values are expected in sTimer_mul and sRacer_speed.
            Directory.CreateDirectory(simulation.GetSettingPath())
            File.WriteAllText(Path.Combine(simulation.GetSettingPath(), "pblock.ini"), """5"",""4""" & vbCrLf)
            Dim f = h.Start()
            ' With no other setup the window is expected in evaluation mode: the title suffix, the
            ' course and tool menus hidden, and only plain Open available.
            Assert.Equal(1, evaluation)
            Assert.EndsWith("（評価版）", f.Text)
            Assert.False(f.Open2ToolStripMenuItem.Available)
            Assert.False(f.ToolToolStripMenuItem.Available)
            Assert.True(f.OpenToolStripMenuItem.Available)
            Assert.Equal(New Size(800, 600), f.PictureBox1.Image.Size)
            Assert.NotNull(CType(h.GetField("body"), Bitmap())(1))
            Assert.Equal("5", sTimer_mul)
            Assert.Equal("4", sRacer_speed)
        End Using
    End Sub

    <Fact>
    Public Sub OpenFillsGridTitleAndCommanderSettings()
        Using h As New Harness()
            ' Written before Start so that loading line.blo also reads the commander settings; the
            ' first four values are checked below.
            Dim ini = h.CommanderIni("""COM3"",""70"",""60"",""1"",""0"",""1"",""1.50"",""2.00"",""0"",""512""")
            Dim f = h.Start(h.File("line.blo", Program))
            Assert.StartsWith("line.blo - pblock Ver.", f.Text)
            ' The record "2,0,6,0,0,100,100" is read as x, y, type, yes, no, data1, data2, so cell
            ' (2, 0) gets type 6 and data2 100.
            Assert.Equal(6, iType(2, 0))
            Assert.Equal(100, iData2(2, 0))
            Assert.Equal({"COM3", "70", "60", "1"}, {sComport, sRUN_PWM_R, sRUN_PWM_L, sSENSOR_NOT})

            ' With the ini gone, the next open is expected to fall back to COM1, 30, 30, 0.
            File.Delete(ini)
            PickFile(f.OpenToolStripMenuItem, f.OpenFileDialog1, h.File("other.blo", "1,0", "4,5,2,1,0,0,0"))
            Assert.StartsWith("other.blo - ", f.Text)
            ' other.blo has no record at (2, 0), so a zero there shows that the grid is cleared on
            ' open rather than merged.
            Assert.Equal(0, iType(2, 0))
            Assert.Equal(2, iType(4, 5))
            Assert.Equal({"COM1", "30", "30", "0"}, {sComport, sRUN_PWM_R, sRUN_PWM_L, sSENSOR_NOT})
        End Using
    End Sub

    <Fact>
    Public Sub SecondStartHandsItsFileToTheRunningWindow()
        Using h As New Harness()
            Dim f = h.Start()
            Dim blo = h.File("second.blo", Program)
            ' Invokes the protected OnStartupNextInstance as a second launch of the
            ' single-instance application would, passing that launch's command line.
            Dim raise = Sub(args As String())
                            GetType(WindowsFormsApplicationBase).GetMethod("OnStartupNextInstance", BindingFlags.Instance Or BindingFlags.NonPublic) _
                                .Invoke(pblock.My.Application, {New StartupNextInstanceEventArgs(New ReadOnlyCollection(Of String)(args), False)})
                        End Sub
            ' Only the first argument is expected to be kept, and the second raise, with an empty
            ' command line, must not overwrite it.
            raise({blo, "ignored.blo"})
            raise({})
            Assert.Equal(blo, sFilenameDoubleStart)
            ' The name waits in sFilenameDoubleStart until the next timer tick opens the file and
            ' empties it; the record "1,0,3,…" then gives type 3 at (1, 0).
            h.Tick()
            Assert.Equal("", sFilenameDoubleStart)
            Assert.StartsWith("second.blo - ", f.Text)
            Assert.Equal(3, iType(1, 0))
        End Using
    End Sub

    <Fact>
    Public Sub StartRunsOneBlockATickAndTheMotorMovesTheCar()
        Using h As New Harness()
            Dim f = h.Start(h.File("line.blo", Program))
            ' Each tick is expected to run one block: yes 0 moves right from the start at column 0
            ' through label 1 at column 1 and the motor at column 2 to the jump at column 3, which
            ' goes back to label 1, giving 1, 2, 3, 1.
            f.StartToolStripMenuItem.PerformClick()
            Assert.Equal(1, h.GetField("mode"))
            For Each expected In {1, 2, 3, 1}
                h.Tick()
                Assert.Equal(expected, h.GetField("ix"))
            Next
            ' No commander ini here, so the left PWM is 30 and full power gives 100 × 30 / 100 =
            ' 30.
            Assert.Equal(30.0, h.GetField("next_motor_power_l"))
            ' Fifty more ticks are expected to carry the car right of its start x of 300 while y
            ' stays at 52.
            h.Tick(50)
            Assert.True(CDbl(h.GetField("ax")) > 302)
            Assert.Equal(52.0, CDbl(h.GetField("ay")), 3)
        End Using
        Using h As New Harness()
            Dim f = h.Start()
            Dim shown As String = Nothing
            ' With no program loaded, Play is expected to open an error box and leave the mode at
            ' 0.
            Harness.WhileModal(Sub() f.Button_play.PerformClick(), Sub(d)
                                                                      shown = d.Text
                                                                      d.Close()
                                                                  End Sub)
            Assert.Equal("エラー", shown)
            Assert.Equal(0, h.GetField("mode"))
        End Using
    End Sub

    <Fact>
    Public Sub ResetStopsTheCarThenReturnsItToTheStart()
        Using h As New Harness()
            Dim f = h.Start(h.File("line.blo", Program))
            f.Button_play.PerformClick()
            h.Tick(60)
            Dim ax = CDbl(h.GetField("ax"))
            Assert.True(ax > 300)
            ' Reset is expected to stop the car where it is (mode 0, power 0, ax unchanged); only
            ' Stop then puts it back at (300, 52) with heading 0.
            f.ResetToolStripMenuItem.PerformClick()
            Assert.Equal(0, h.GetField("mode"))
            Assert.Equal(0.0, h.GetField("next_motor_power_l"))
            Assert.Equal(ax, h.GetField("ax"))
            f.Button_stop.PerformClick()
            Assert.Equal({300.0, 52.0, 0.0}, {h.GetField("ax"), h.GetField("ay"), h.GetField("angle_sum")})
        End Using
    End Sub

    <Fact>
    Public Sub ClickPlacesTheCarAndDragTurnsItButNotJustAfterAMenuAction()
        Using h As New Harness()
            Dim f = h.Start()
            ' Right after a menu action the picture box is expected to ignore the click and drag,
            ' so the car stays at x 300 with angle 0; after 30 ticks the clicks take effect.
            f.ResetToolStripMenuItem.PerformClick()
            Click(f.PictureBox1, 100, 200)
            Click(f.PictureBox1, 200, 300, move:=True)
            Assert.Equal({300.0, 0.0}, {h.GetField("ax"), h.GetField("angle_sum")})
            h.Tick(30)
            Click(f.PictureBox1, 100, 200)
            Assert.Equal(100.0, CDbl(h.GetField("ax")), 3)
            Assert.Equal(200.0, CDbl(h.GetField("ay")), 3)
            ' The drag from (100, 200) to (200, 300) has dx 100 and dy 100 with y pointing down,
            ' which is expected to give −π/4; to (0, 200), dx −100 and dy 0 give π.
            Click(f.PictureBox1, 200, 300, move:=True)
            Assert.Equal(-Math.PI / 4, CDbl(h.GetField("angle_sum")), 6)
            Click(f.PictureBox1, 0, 200, move:=True)
            Assert.Equal(Math.PI, CDbl(h.GetField("angle_sum")), 6)
        End Using
    End Sub

    <Fact>
    Public Sub OptionsShowTheSettingsAndOkWritesThemBack()
        Using h As New Harness()
            h.CommanderIni("""COM3"",""70"",""60"",""1""")
            Dim f = h.Start(h.File("line.blo", Program))
            ' evaluation is shared state; clearing it and showing the tool menu makes Options
            ' reachable as in the full version.
            evaluation = 0
            f.ToolToolStripMenuItem.Visible = True
            Dim shown As String() = Nothing
            ' Both passes scroll to 20 and expect the loaded settings; the second pass still
            ' showing 70 proves that Cancel saved nothing, and OK is then expected to store 80.
            For Each button In {"CANCEL", "OK"}
                Harness.WhileModal(Sub() f.OptionToolStripMenuItem.PerformClick(),
                    Sub(d)
                        Dim o = DirectCast(d, OptionsForm)
                        shown = {o.TextBox_Right.Text, o.TextBox_Left.Text, o.RadioButton2.Checked.ToString(), o.TextBox_TimerMul.Text, o.TextBox_Speed.Text}
                        GetType(ScrollBar).GetMethod("OnScroll", BindingFlags.Instance Or BindingFlags.NonPublic) _
                            .Invoke(o.VScrollBar1, {New ScrollEventArgs(ScrollEventType.SmallDecrement, 20)})
                        d.Controls.OfType(Of Button)().First(Function(b) b.Text = button).PerformClick()
                    End Sub)
                Assert.Equal({"70", "60", "True", "3", "1"}, shown)
            Next
            Assert.Equal("80", sRUN_PWM_R)
            ' Closing the dialog is expected to set the same 30-tick click pause that menu actions
            ' set.
            Assert.Equal(30, h.GetField("picture_box_no_operation_cnt"))
        End Using
    End Sub

    <Fact>
    Public Sub OpenCourseLoadsThePngAndResetsTheRun()
        Using h As New Harness()
            Dim png = Path.Combine(h.Dir, "small.png")
            Using b As New Bitmap(400, 300)
                b.Save(png, Imaging.ImageFormat.Png)
            End Using
            Dim f = h.Start(h.File("line.blo", Program))
            evaluation = 0
            f.Open2ToolStripMenuItem.Visible = True
            ' The run is started and moved for 40 ticks first, so that opening the course visibly
            ' resets the mode and puts ax back at 300.
            f.StartToolStripMenuItem.PerformClick()
            h.Tick(40)
            PickFile(f.Open2ToolStripMenuItem, f.OpenFileDialog1, png)
            Assert.Equal(New Size(400, 300), f.PictureBox1.Image.Size)
            ' The width is allowed up to two pixels wider than the image.
            Assert.InRange(f.PictureBox1.Width, 400, 402)
            Assert.Equal({0, 300.0}, {h.GetField("mode"), h.GetField("ax")})
        End Using
    End Sub

    <Fact>
    Public Sub VersionShowsTheProgramNameAndVersion()
        Using h As New Harness()
            Dim f = h.Start()
            Dim shown As String = Nothing
            Harness.WhileModal(Sub() f.VersionToolStripMenuItem.PerformClick(), Sub(d)
                                                                                   ' Raises Activated by hand and pumps messages before
                                                                                   ' the label is read, so whatever the window fills in
                                                                                   ' on activation is in place.
                                                                                   GetType(Form).GetMethod("OnActivated", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(d, {EventArgs.Empty})
                                                                                   Application.DoEvents()
                                                                                   shown = DirectCast(d, version).LabelApplication.Text
                                                                                   DirectCast(d, version).Button1.PerformClick()
                                                                               End Sub)
            Assert.Equal("pblock Ver.1.00.00.00", shown)
        End Using
    End Sub

    <Fact>
    Public Sub EndWritesTheIniThatTheNextStartReads()
        Using h As New Harness()
            Dim f = h.Start()
            ' End is expected to write these shared values to the ini, and a new window in the
            ' same settings folder to read them back.
            sTimer_mul = "7"
            sRacer_speed = "2"
            f.EndToolStripMenuItem.PerformClick()
            Assert.True(f.IsDisposed OrElse Not f.Visible)
            h.Start()
            Assert.Equal({"7", "2"}, {sTimer_mul, sRacer_speed})
        End Using
    End Sub
End Class
