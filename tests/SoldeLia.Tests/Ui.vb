Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Reflection
Imports System.Runtime.ExceptionServices
Imports System.Threading
Imports Xunit

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' One UI thread with a message loop for all tests, since Module1's forms are shared.
''' </summary>
Public Module Ui

  ''' <summary>
  ''' A hidden control created on the UI thread, whose handle is the target for Invoke and
  ''' BeginInvoke.
  ''' </summary>
  Private _Ctl As Control

  Public Sub Run(ByVal _Act As Action)
    Start()
    Dim _Err As Exception = Nothing
    ' Invoke blocks until the action has run. The exception is caught inside and rethrown here
    ' with its original stack.
    _Ctl.Invoke(New Action(Sub()
                             Try
                               _Act()
                             Catch ex As Exception
                               _Err = ex
                             End Try
                           End Sub))
    If Not _Err Is Nothing Then ExceptionDispatchInfo.Capture(_Err).Throw()
  End Sub

  Public Function Eval(Of T)(ByVal _Fn As Func(Of T)) As T
    Dim _Res As T
    ' _Res is set on the UI thread and read only after Run returns, because Invoke waits.
    Run(Sub() _Res = _Fn())
    Return _Res
  End Function

  ''' <summary>
  ''' Starts _Act on the UI thread without waiting, for modal dialogs.
  ''' </summary>
  Public Sub Post(ByVal _Act As Action)
    Start()
    ' BeginInvoke returns at once, so a ShowDialog inside _Act does not block the test thread.
    _Ctl.BeginInvoke(_Act)
  End Sub

  Public Sub WaitFor(ByVal _Cond As Func(Of Boolean), Optional ByVal _Sec As Integer = 20)
    Dim _End As Date = Now.AddSeconds(_Sec)
    ' The condition is checked on the UI thread every 100 ms until it holds or _Sec seconds pass.
    Do Until Eval(_Cond)
      If Now > _End Then Throw New TimeoutException("condition not met")
      Thread.Sleep(100)
    Loop
  End Sub

  ''' <summary>
  ''' Raises a control's event as a user action would, through its protected OnX method.
  ''' </summary>
  Public Sub Fire(ByVal _Obj As Object, ByVal _Evt As String, Optional ByVal _Arg As EventArgs = Nothing)
    ' The method is found by exact argument type. Fire(btn, "Click") calls OnClick with
    ' EventArgs.Empty.
    _Obj.GetType.GetMethod("On" & _Evt, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public, Nothing, _
                            New Type() {If(_Arg Is Nothing, GetType(EventArgs), _Arg.GetType)}, Nothing).Invoke(_Obj, New Object() {If(_Arg, EventArgs.Empty)})
  End Sub

  Public Function OpenForm(ByVal _Title As String) As Form
    For Each _F As Form In Application.OpenForms
      ' Only a visible form with exactly this title counts. Otherwise Nothing is returned.
      If _F.Text = _Title AndAlso _F.Visible Then Return _F
    Next
    Return Nothing
  End Function

  Public Function NewDir() As String
    ' The folder is the temp path plus "sdl" and the first 8 hex digits of a new GUID.
    Dim _Dir As String = Path.Combine(Path.GetTempPath, "sdl" & Guid.NewGuid.ToString("N").Substring(0, 8))
    Directory.CreateDirectory(_Dir)
    Return _Dir
  End Function

  Private Sub Start()
    ' The lock ensures that only one UI thread is ever started.
    SyncLock GetType(Ui)
      If Not _Ctl Is Nothing Then Return
      Dim _Ready As New ManualResetEvent(False)
      Dim _Thr As New Thread(Sub()
                               _Ctl = New Control
                               _Ctl.CreateControl()
                               ' Reading Handle creates the window on this thread before _Ready is
                               ' set, so Invoke has a target.
                               Dim _H As IntPtr = _Ctl.Handle
                               _Ready.Set()
                               ' Application.Run without a form pumps messages until ExitThread.
                               Application.Run()
                             End Sub)
      ' As a background thread it does not keep the process alive. STA is the apartment WinForms
      ' needs.
      _Thr.IsBackground = True
      _Thr.SetApartmentState(ApartmentState.STA)
      _Thr.Start()
      _Ready.WaitOne()
      ' The forms go with their thread before the runtime ends.
      AddHandler AppDomain.CurrentDomain.ProcessExit, Sub()
                                                        _Ctl.Invoke(New Action(Sub()
                                                                                 ' ToArray takes a snapshot, because disposing a form
                                                                                 ' removes it from OpenForms.
                                                                                 For Each _F As Form In Application.OpenForms.Cast(Of Form).ToArray
                                                                                   _F.Dispose()
                                                                                 Next
                                                                                 Application.ExitThread()
                                                                               End Sub))
                                                        ' The wait for the UI thread to end is capped at 5
                                                        ' seconds.
                                                        _Thr.Join(5000)
                                                      End Sub
    End SyncLock
  End Sub

End Module

''' <summary>
''' Debian's pyftpdlib on a free port of 127.0.0.1, user "user", password "pass".
''' </summary>
Public Class FtpServer
  Implements IDisposable

  Public ReadOnly Root As String = NewDir()
  Public ReadOnly Port As Integer
  Private ReadOnly _Proc As Process

  Public Sub New(Optional ByVal _Banner As String = "ready")
    ' Port 0 lets the system pick a free port. The listener is stopped so the Python server can
    ' bind that port.
    Dim _L As New TcpListener(IPAddress.Loopback, 0)
    _L.Start()
    Port = CType(_L.LocalEndpoint, IPEndPoint).Port
    _L.Stop()
    ' The inline pyftpdlib script serves Root to user "user" with full permissions and the given
    ' banner.
    Dim _Py As String = "from pyftpdlib.authorizers import DummyAuthorizer; from pyftpdlib.handlers import FTPHandler; " & _
      "from pyftpdlib.servers import FTPServer; a = DummyAuthorizer(); a.add_user('user', 'pass', '" & Root & "', perm='elradfmwMT'); " & _
      "FTPHandler.authorizer = a; FTPHandler.banner = '" & _Banner & "'; FTPServer(('127.0.0.1', " & Port & "), FTPHandler).serve_forever()"
    Dim _Si As New ProcessStartInfo("/usr/bin/python3", "-c """ & _Py & """")
    _Si.UseShellExecute = False
    _Si.RedirectStandardError = True
    _Proc = Process.Start(_Si)
    _Proc.BeginErrorReadLine()
    Dim _End As Date = Now.AddSeconds(20)
    ' Connections are tried every 100 ms until the server accepts. After 20 seconds the last
    ' SocketException is rethrown.
    Do
      Try
        Using _C As New TcpClient("127.0.0.1", Port)
        End Using
        Exit Do
      Catch ex As SocketException
        If Now > _End Then Throw
        Thread.Sleep(100)
      End Try
    Loop
  End Sub

  Public Sub Dispose() Implements IDisposable.Dispose
    ' Only the server process is ended. The Root folder is left in place.
    If Not _Proc.HasExited Then _Proc.Kill()
  End Sub

End Class
