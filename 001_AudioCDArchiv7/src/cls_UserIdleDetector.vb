' Polls the Windows last-input timestamp once a second and turns it into edge-triggered events:
' UserIdle when idle time first exceeds the timeout, UserWakeup when it falls back to or below it.
' Start sets the timeout and starts the timer, each tick calls GetIdleTime, and m_bIdle keeps the
' state between ticks so each event fires once per transition.
Imports System.ComponentModel
Imports System.Runtime.InteropServices
Public Class cls_UserIdleDetector
    Inherits Component

    Public Event UserIdle(ByVal sender As Object, ByVal e As EventArgs)
    Public Event UserWakeup(ByVal sender As Object, ByVal e As EventArgs)
    Private WithEvents m_Timer As New Timers.Timer(1000)
    Private m_Interval As Integer
    Private m_LastInputTime As Integer
    Private m_lii As LASTINPUTINFO
    Private m_bIdle As Boolean ' Flag for .UserIdle = True/False...

    <StructLayout(LayoutKind.Sequential)> _
    Private Structure LASTINPUTINFO
        Public cbSize As Integer ' MUST include this! Set to -> Marshal.SizeOf(TypeOf([LASTINPUTINFO]))
        Public dwTime As Integer
    End Structure

    <Runtime.InteropServices.DllImport("user32.dll", SetLastError:=True, CharSet:=Runtime.InteropServices.CharSet.Ansi, ExactSpelling:=True)> _
    Private Shared Function GetLastInputInfo(ByRef plii As LASTINPUTINFO) As Boolean
    End Function

    Public Sub Start(ByVal IdleTimeoutSeconds As Integer)
        ' Seconds become milliseconds to match the tick-count units compared on each tick, e.g.
        ' 300 gives 300000.
        m_Interval = IdleTimeoutSeconds * 1000
        m_Timer.Start()
    End Sub

    Public Sub [Stop]()
        m_Timer.Stop()
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            m_Timer.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private Function GetIdleTime() As Integer
        Dim bResult As Boolean
        m_lii.cbSize = Runtime.InteropServices.Marshal.SizeOf(m_lii)
        bResult = GetLastInputInfo(m_lii)
        If bResult = False Then
            Throw New Win32Exception()
        End If
        ' Result relates to same system start, calculate time different from passing.
        If m_lii.dwTime <> m_LastInputTime Then
            ' A changed timestamp means input arrived since the previous poll, so idle time
            ' restarts at 0.
            m_LastInputTime = m_lii.dwTime
            Return 0
        End If
        ' Masking to 32 bits keeps the difference right across TickCount wraparound: TickCount
        ' -2147483000 with dwTime 2147483000 gives 1296 ms.
        Return CInt(Math.Min((CLng(Environment.TickCount) - m_lii.dwTime) And &HFFFFFFFFL, CLng(Integer.MaxValue)))
    End Function

    Private Sub m_Timer_Elapsed(ByVal sender As Object, ByVal e As System.Timers.ElapsedEventArgs) Handles m_Timer.Elapsed
        Dim iIdleTime As Integer
        iIdleTime = GetIdleTime()
        ' Strictly greater, so idle time equal to the timeout still counts as active.
        If iIdleTime > m_Interval Then
            If m_bIdle = False Then
                m_bIdle = True
                RaiseEvent UserIdle(Me, EventArgs.Empty)
            End If
        ElseIf m_bIdle = True Then
            m_bIdle = False
            RaiseEvent UserWakeup(Me, EventArgs.Empty)
        End If
    End Sub

End Class
