Imports System.IO
Imports System.Reflection
Imports System.Collections.ObjectModel
Imports Microsoft.VisualBasic.ApplicationServices

''' <summary>
''' Starts the real main window as pblock.exe would: the application's info and command line are
''' those of pblock.exe, and the settings folder is a fresh temporary one.
''' </summary>
Public Class Harness
    Implements IDisposable

    Public ReadOnly Dir As String = Path.Combine(Path.GetTempPath(), "pblock-test-" & Guid.NewGuid().ToString("N"))
    Public Form As pblock.simulation
    Private Const Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public

    Public Sub New()
        Directory.CreateDirectory(Dir)
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", Dir)
        Environment.SetEnvironmentVariable("HOME", Dir)
        Dim app As WindowsFormsApplicationBase = pblock.My.Application
        GetType(ApplicationBase).GetField("m_AssemblyInfo", Flags).SetValue(app, New AssemblyInfo(GetType(pblock.simulation).Assembly))
    End Sub

    ''' <summary>Shows a new main window, started with the given command line.</summary>
    Public Function Start(ParamArray args As String()) As pblock.simulation
        Dim app As WindowsFormsApplicationBase = pblock.My.Application
        GetType(ConsoleApplicationBase).GetProperty("InternalCommandLine", Flags).SetValue(app, New ReadOnlyCollection(Of String)(args))
        Form = New pblock.simulation()
        Form.Show()
        Form.Timer1.Enabled = False
        Application.DoEvents()
        Return Form
    End Function

    Public Function File(name As String, ParamArray lines As String()) As String
        Dim p As String = Path.Combine(Dir, name)
        Directory.CreateDirectory(Path.GetDirectoryName(p))
        System.IO.File.WriteAllText(p, String.Join(vbCrLf, lines) & vbCrLf)
        Return p
    End Function

    ''' <summary>Where the block editor leaves block_commander.ini: under pblock's company folder.</summary>
    Public Function CommanderIni(ParamArray lines As String()) As String
        Return File(Path.Combine("pblock", "block_commander", "block_commander.ini"), lines)
    End Function

    Public Function GetField(name As String) As Object
        Return GetType(pblock.simulation).GetField(name, Flags).GetValue(Form)
    End Function

    Public Sub SetField(name As String, value As Object)
        Dim f As FieldInfo = GetType(pblock.simulation).GetField(name, Flags)
        f.SetValue(Form, Convert.ChangeType(value, f.FieldType))
    End Sub

    ''' <summary>Raises Timer1's Tick n times, as its 10 ms clock would.</summary>
    Public Sub Tick(Optional n As Integer = 1)
        Dim onTick As MethodInfo = GetType(Timer).GetMethod("OnTick", Flags)
        For i As Integer = 1 To n
            onTick.Invoke(Form.Timer1, {EventArgs.Empty})
            Application.DoEvents()
        Next
    End Sub

    ''' <summary>
    ''' Runs action while a modal window opened by it is shown; handle gets that window. An action that
    ''' has not ended after 20 s, a window left open or a thread stuck in it, is stopped and fails the test.
    ''' </summary>
    Public Shared Sub WhileModal(action As Action, handle As Action(Of Form))
        Dim before As New List(Of Form)(Application.OpenForms.Cast(Of Form)())
        Dim ended As New Threading.ManualResetEvent(False)
        Dim ui As Threading.Thread = Threading.Thread.CurrentThread
        Dim stuck As Boolean = False
        Dim watchdog As New Threading.Thread(Sub()
                                                 If ended.WaitOne(20000) Then Return
                                                 stuck = True
                                                 ui.Abort()
                                             End Sub) With {.IsBackground = True}
        Dim poll As New Timer() With {.Interval = 50}
        AddHandler poll.Tick, Sub()
                                  For Each f As Form In Application.OpenForms
                                      If Not before.Contains(f) AndAlso f.Visible Then
                                          poll.Stop()
                                          handle(f)
                                          Exit For
                                      End If
                                  Next
                              End Sub
        poll.Start()
        watchdog.Start()
        Try
            action()
        Catch ex As Threading.ThreadAbortException When stuck
            Threading.Thread.ResetAbort()
        Finally
            ended.Set()
            poll.Dispose()
        End Try
        If stuck Then
            ' An action that resumes after every error (On Error Resume Next) ends with the abort still pending.
            If ui.ThreadState.HasFlag(Threading.ThreadState.AbortRequested) Then Threading.Thread.ResetAbort()
            Throw New TimeoutException("The modal window was still open after 20 s.")
        End If
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If Form IsNot Nothing AndAlso Not Form.IsDisposed Then Form.Close() : Form.Dispose()
        Application.DoEvents()
        Try
            Directory.Delete(Dir, True)
        Catch
        End Try
    End Sub
End Class
