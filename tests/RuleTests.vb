''' <summary>The rules that the block interpreter, the file reader and the course rest on.</summary>
Public Class RuleTests
    Implements IDisposable

    ''' <summary>
    ''' xUnit makes a new instance for each test, so each test gets its own folder, window and
    ''' Dispose.
    ''' </summary>
    Private ReadOnly h As New Harness()
    Private ReadOnly f As simulation

    Public Sub New()
        ' Right PWM 70 and left PWM 60, which the motor test scales by: 50 × 60 / 100 = 30 and −20
        ' × 70 / 100 = −14.
        h.CommanderIni("""COM3"",""70"",""60""")
        ' A program with only a header; Start puts the window in run mode so that each Tick runs
        ' the block at (ix, iy).
        f = h.Start(h.File("empty.blo", "1,0"))
        f.StartToolStripMenuItem.PerformClick()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        h.Dispose()
    End Sub

    ''' <summary>
    ''' Clears the grid, puts the start block at (2, 3) and the given blocks (x, y, type, yes, no,
    ''' data1, data2), then runs one tick on the first of them.
    ''' </summary>
    Private Function StepFrom(ParamArray blocks As Integer()()) As Point
        ' All five grids are cleared so blocks from an earlier step cannot linger; (2, 3) is where
        ' a step that fails is expected to land.
        For Each grid In {iType, iYes, iNo, iData1, iData2}
            Array.Clear(grid, 0, grid.Length)
        Next
        iType(2, 3) = DefStart
        For Each b In blocks
            iType(b(0), b(1)) = b(2)
            iYes(b(0), b(1)) = b(3)
            iNo(b(0), b(1)) = b(4)
            iData1(b(0), b(1)) = b(5)
            iData2(b(0), b(1)) = b(6)
        Next
        h.SetField("ix", blocks(0)(0))
        h.SetField("iy", blocks(0)(1))
        h.Tick()
        Return Position()
    End Function

    Private Function Position() As Point
        Return New Point(CInt(h.GetField("ix")), CInt(h.GetField("iy")))
    End Function

    <Fact>
    Public Sub PassingBlocksTakeYesAndAnalogTakesNo()
        ' Yes 1 moves down to (5, 6); analog is expected to follow its No of 0, to the right.
        For Each type In {DefStart, DefNop, DefLabel, DefBeep, DefMicrosw, DefDipsw, DefServo, DefLed}
            Assert.Equal(New Point(5, 6), StepFrom({5, 5, type, 1, 0, 0, 0}))
        Next
        Assert.Equal(New Point(6, 5), StepFrom({5, 5, DefAnalog, 1, 0, 0, 0}))
    End Sub

    <Fact>
    Public Sub DirectionsAndLeavingTheGridOrAnEmptyCell()
        ' Codes 0, 1, 2 and 3 move right, down, left and up, and 7 stays put; stepping past column
        ' 19 or row 0, or standing on an empty cell, returns to the start.
        Assert.Equal(New Point(6, 5), StepFrom({5, 5, DefNop, 0, 1, 0, 0}))
        Assert.Equal(New Point(4, 5), StepFrom({5, 5, DefNop, 2, 1, 0, 0}))
        Assert.Equal(New Point(5, 4), StepFrom({5, 5, DefNop, 3, 1, 0, 0}))
        Assert.Equal(New Point(5, 5), StepFrom({5, 5, DefNop, 7, 1, 0, 0}))
        Assert.Equal(New Point(2, 3), StepFrom({19, 5, DefNop, 0, 1, 0, 0}))
        Assert.Equal(New Point(2, 3), StepFrom({5, 0, DefNop, 3, 1, 0, 0}))
        Assert.Equal(New Point(2, 3), StepFrom({7, 7, DefNone, 0, 0, 0, 0}))
    End Sub

    <Fact>
    Public Sub JumpGoesToTheFirstLabelWithItsNumberOrStays()
        ' Label 2 is found at (9, 9) before (10, 9) and (1, 12), so rows are searched in order,
        ' left to right; with no label 3 the jump stays.
        Assert.Equal(New Point(9, 9), StepFrom({5, 5, DefJump, 0, 0, 2, 0}, {8, 1, DefLabel, 0, 0, 1, 0}, {10, 9, DefLabel, 0, 0, 2, 0}, {9, 9, DefLabel, 0, 0, 2, 0}, {1, 12, DefLabel, 0, 0, 2, 0}))
        Assert.Equal(New Point(5, 5), StepFrom({5, 5, DefJump, 0, 0, 3, 0}, {8, 1, DefLabel, 0, 0, 1, 0}))
    End Sub

    <Fact>
    Public Sub SensorIgnoresTheBitsOfData1AndComparesTheRestWithData2()
        ' With data1 9 (bits 1 and 8) masked off, sensor 6 stays 6 and 15 becomes 6, so both match
        ' data2 and go down; 4 does not match and goes right.
        For Each c In {({6, 6}), ({15, 6}), ({4, 5})}
            h.SetField("sensor", c(0))
            Assert.Equal(c(1), StepFrom({5, 5, DefSensor, 1, 0, 9, 6}).Y)
        Next
    End Sub

    <Fact>
    Public Sub MotorScalesBothPowersByTheirPwmSettings()
        StepFrom({5, 5, DefMotor, 1, 0, 50, -20})
        Assert.Equal({30.0, -14.0}, {h.GetField("next_motor_power_l"), h.GetField("next_motor_power_r")})
    End Sub

    <Fact>
    Public Sub TimerSetCountsTensFrom100AndTakesTheMultiplierOfItsMode()
        ' Evaluation mode is expected to multiply by 3: 20 gives 60, and 120 gives (100 + 20 × 10)
        ' × 3 = 900; with evaluation cleared, sTimer_mul 2 gives 40.
        sTimer_mul = "2"
        For Each c In {({20, 60}), ({120, 900})}
            StepFrom({5, 5, DefTimerSet, 1, 0, c(0), 0})
            Assert.Equal(c(1), h.GetField("timer_cnt2"))
        Next
        evaluation = 0
        StepFrom({5, 5, DefTimerSet, 1, 0, 20, 0})
        Assert.Equal(40, h.GetField("timer_cnt2"))
    End Sub

    <Fact>
    Public Sub TimerCheckComparesItsThresholdWithTheTimeLeft()
        ' data1, comparison, time left, whether the Yes path is taken
        For Each c In {({10, 0, 31, 1}), ({10, 0, 30, 0}), ({10, 1, 29, 1}), ({10, 1, 30, 0}), ({10, 2, 30, 1}), ({10, 2, 31, 0}),
                       ({10, 3, 31, 1}), ({10, 3, 30, 0}), ({10, 4, 30, 0}), ({101, 2, 330, 1})}
            ' Set one above the time left, because the step's tick is expected to take one off
            ' first; the same scaling makes 10 a threshold of 30 and 101 one of 330.
            h.SetField("timer_cnt2", c(2) + 1)
            Assert.Equal(5 + c(3), StepFrom({5, 5, DefTimerCheck, 1, 2, c(0), c(1)}).Y)
        Next
    End Sub

    <Fact>
    Public Sub SleepArmsOnItsFirstTickAndLeavesWhenTheTimeIsUp()
        ' 2 × 3 = 6 ticks are armed; after five more the car is still there, and the sixth tick
        ' moves it down and clears the flag.
        StepFrom({5, 5, DefTimerSleep, 1, 0, 2, 0})
        Assert.Equal({6, 1}, {h.GetField("timer_cnt1"), h.GetField("timer_flag")})
        h.Tick(5)
        Assert.Equal(New Point(5, 5), Position())
        h.Tick()
        Assert.Equal(New Point(5, 6), Position())
        Assert.Equal(0, h.GetField("timer_flag"))
    End Sub

    <Fact>
    Public Sub BlockFileKeepsRecordsOnTheGridOnly()
        ' (20, 0) and (0, −1) are off the 20 × 20 grid and the short "4,4,6" record is not kept;
        ' only (19, 19) lands.
        sFilenameDoubleStart = h.File("edges.blo", "1,0", "20,0,6,0,0,1,1", "0,-1,6,0,0,1,1", "19,19,6,0,0,5,5", "4,4,6")
        h.Tick()
        Assert.Equal({6, 5, 0, 0}, {iType(19, 19), iData2(19, 19), iType(20, 0), iType(4, 4)})
        ' A file that is not there opens nothing; an empty one, with neither header nor records, opens.
        Dim empty = IO.Path.Combine(h.Dir, "nothing.blo")
        ' Cleared first, so that a missing file visibly leaves it at 0.
        h.SetField("file_open_flag", 0)
        For Each opened In {0, 1}
            If opened = 1 Then IO.File.WriteAllText(empty, "")
            sFilenameDoubleStart = empty
            h.Tick()
            Assert.Equal(opened, h.GetField("file_open_flag"))
        Next
    End Sub

    <Fact>
    Public Sub SensorsSeeWhiteOrBlackAsTheColourSettingSays()
        ' The paint reads the sensors, giving 15 at the start with setting "0" and 0 with "1"; on
        ' an all-black course setting "1" gives 15.
        f.ResetToolStripMenuItem.PerformClick()
        For Each c In {({"0", 15}), ({"1", 0})}
            sSENSOR_NOT = c(0)
            f.PictureBox1.Refresh()
            Assert.Equal(c(1), h.GetField("sensor"))
        Next
        Dim black As New Bitmap(800, 600)
        Graphics.FromImage(black).Clear(Color.Black)
        h.SetField("course", black)
        f.PictureBox1.Refresh()
        Assert.Equal(15, h.GetField("sensor"))
    End Sub

    <Fact>
    Public Sub LeavingTheCourseResetsTheRunButASensorOffItDoesNot()
        ' x 750 is still on the 800-pixel course, so the run goes on; x −100 is off it and is
        ' expected to reset the mode and put ax back at 300.
        h.SetField("ax", 750)
        h.SetField("ay", 300)
        f.PictureBox1.Refresh()
        Assert.Equal(1, h.GetField("mode"))
        h.SetField("ax", -100)
        f.PictureBox1.Refresh()
        Assert.Equal({0, 300.0}, {h.GetField("mode"), h.GetField("ax")})
    End Sub
End Class
