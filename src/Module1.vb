' Holds the program's shared state as module-level globals: a cursor position, per-cell grids
' describing a flow chart of blocks, the numeric codes for directions and block kinds, the loaded
' bitmaps, file names, and configuration values kept as strings.
Option Explicit On
Module Module1

    Public CursorX, CursorY As Integer
    ''' <summary>
    ''' VB.NET gives every name in the list the Integer type. Each array takes indices 0 through 20
    ''' in both dimensions, so indices up to DefX and DefY are in range.
    ''' </summary>
    Public iType(20, 20), iYes(20, 20), iNo(20, 20), iData1(20, 20), iData2(20, 20) As Integer

    Public Const DefX As Integer = 20
    Public Const DefY As Integer = 20

    ''' <summary>
    ''' The direction codes run 0 to 3, clockwise from right.
    ''' </summary>
    Public Const DefRight As Integer = 0
    Public Const DefBottom As Integer = 1
    Public Const DefLeft As Integer = 2
    Public Const DefTop As Integer = 3

    ''' <summary>
    ''' The block kinds run 0 to 15, and bBlock(16) has indices 0 to 16, so any kind code can index
    ''' it directly.
    ''' </summary>
    Public Const DefNone As Integer = 0
    Public Const DefStart As Integer = 1
    Public Const DefNop As Integer = 2
    Public Const DefLabel As Integer = 3
    Public Const DefJump As Integer = 4
    Public Const DefSensor As Integer = 5
    Public Const DefMotor As Integer = 6
    Public Const DefTimerSet As Integer = 7
    Public Const DefTimerCheck As Integer = 8
    Public Const DefTimerSleep As Integer = 9
    Public Const DefBeep As Integer = 10
    Public Const DefMicrosw As Integer = 11
    Public Const DefDipsw As Integer = 12
    Public Const DefServo As Integer = 13
    Public Const DefLed As Integer = 14
    Public Const DefAnalog As Integer = 15

    Public Const DefBlockSizeX As Integer = 64
    Public Const DefBlockSizeY As Integer = 64

    Public Const DefArrowSizeX As Integer = 16
    Public Const DefArrowSizeY As Integer = 16

    Public bBlock(16) As Bitmap
    Public bSensorOn(4), bSensorOff(4), bSensorMask(4) As Bitmap
    Public bMotorLeftPlus(4), bMotorLeftMinus(4) As Bitmap
    Public bMotorRightPlus(4), bMotorRightMinus(4) As Bitmap
    Public bMicroswOnOff(2) As Bitmap
    Public bDipswOn(4), bDipswOff(4) As Bitmap
    Public bArrowNorm(4), bArrowYes(4), bArrowNo(4) As Bitmap



    Public bArrowNone As Bitmap

    Public sFilename As String
    ''' <summary>
    ''' MyApplication sets this when a second instance is launched with an argument.
    ''' </summary>
    Public sFilenameDoubleStart As String

    Public sComport As String
    Public sRUN_PWM_R As String
    Public sRUN_PWM_L As String
    Public sSENSOR_NOT As String

    Public sXTAL_OUTER As String
    Public sCOM_AUTO As String
    Public sSERVO_CENTER_TIME As String
    Public sSERVO_RIGHT_TIME As String
    Public sBODY_TYPE As String
    Public sADVANCE_CENTER_AD As String

    Public sTimer_mul As String
    Public sRacer_speed As String

    Public evaluation As Integer
    Public evaluationstring As String
End Module
