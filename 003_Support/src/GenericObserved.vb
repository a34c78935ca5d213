' Runs a supplied action repeatedly on its own foreground thread at a fixed cycle time, paced by a
' stopwatch. The thread starts in the constructor but blocks on a manual-reset event until Start
' signals it. Stop clears the event, so the loop blocks again after the current cycle. Dispose
' clears the run flag, wakes the thread so it can exit, waits up to two seconds, then aborts it.
Imports System.Threading
Imports System.Diagnostics

Public NotInheritable Class GenericObserved
    Implements IDisposable

    Private ReadOnly _doProcess As System.Action
    Private _processThread As Thread
    Private _requestRun As EventWaitHandle
    Private _runThread As Boolean
    Private ReadOnly _stopwatch = New Stopwatch
    Private ReadOnly _period As Long = 150 'ms

    ''' <summary>
    ''' Constructor
    ''' </summary>
    ''' <param name="action">The action to work on</param>
    ''' <param name="priority">Priority of thread</param>
    ''' <param name="period">Cycletime of the process</param>
    Public Sub New(ByVal action As System.Action, ByVal priority As ThreadPriority, ByVal period As Long)
        _doProcess = action

        ' Setup processing thread.
        Dim pts As New ThreadStart(AddressOf Me.ProcessThread)
        _processThread = New Thread(pts)
        ' A foreground thread keeps the process alive, so Dispose must be called for the
        ' application to exit.
        _processThread.IsBackground = False       ' Needs to bee stopped by application termination.
        _processThread.Priority = priority

        _requestRun = New System.Threading.EventWaitHandle(False, EventResetMode.ManualReset)
        _runThread = True
        _period = period

        _processThread.Start()
    End Sub

    Public Sub Start()
        _requestRun.Set()
    End Sub

    Public Sub [Stop]()
        _requestRun.Reset()
        ' Waits one period so that a cycle in progress has that long to finish. A longer action
        ' may still be running when this returns.
        Thread.Sleep(CInt(_period))
    End Sub

    Public ReadOnly Property IsRunning() As Boolean
        Get
            ' True from construction until Dispose, whether or not Start has been called.
            Return _runThread
        End Get
    End Property

    Public ReadOnly Property IsDisposed() As Boolean
        Get
            Return _disposedValue
        End Get
    End Property

    Public ReadOnly Property Priority As ThreadPriority
        Get
            Return Me._processThread.Priority
        End Get
    End Property

    Private Sub ProcessThread()
        _stopwatch.Reset()
        While _runThread
            _requestRun.WaitOne()
            ' Dispose sets the event after clearing _runThread, so this check keeps the action
            ' from running once more.
            If Not _runThread Then Exit While
            _stopwatch.Reset()
            _stopwatch.Start()

            _doProcess.Invoke()

            Dim timeLeft As Long
            ' For example, with a 150 ms period and a 40 ms action the thread sleeps 110 ms. An
            ' action that takes over 150 ms gets only Sleep(0).
            If _period > _stopwatch.ElapsedMilliseconds Then
                timeLeft = (_period - _stopwatch.ElapsedMilliseconds)
            Else
                timeLeft = 0
            End If

            If timeLeft > 0UI Then
                Thread.Sleep(CInt(timeLeft))
            Else
                Thread.Sleep(0)
            End If
        End While
    End Sub


#Region " IDisposable Support "
    Private _disposedValue As Boolean = False        ' To detect redundant calls

    Private Sub Dispose(ByVal disposing As Boolean)
        If Not Me._disposedValue Then
            If disposing Then
                _runThread = False
                _requestRun.Set()
                _processThread.Join(2000)
                _processThread.Abort()
                _requestRun.Close()
            End If
            _processThread = Nothing
            _requestRun = Nothing
        End If
        Me._disposedValue = True
    End Sub

    ' This code added by Visual Basic to correctly implement the disposable pattern.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(ByVal disposing As Boolean) above.
        Dispose(True)
        GC.SuppressFinalize(Me)

    End Sub
#End Region
End Class
