' Detects user inactivity. When registered as a message filter, it marks any message whose ID is
' in myEventFilter as activity, and a timer checks that flag every ten seconds. Idle time
' accumulates across ticks without activity; once it reaches the timeout, the timer stops and the
' callback runs once. Start must be called again to resume watching.
Imports System.Windows.Forms

Namespace AppUtility

	''' <summary>
	''' タイムアウト検知機能
	''' </summary>
	''' <remarks></remarks>
	Public Class CTimeOutWatcher
        Implements IMessageFilter

#Region "デリゲート"
        Public Delegate Sub TimeOutDelegate()
#End Region 'デリゲート     

#Region "定数"
        ''' <summary>
        ''' Added to the idle count on each tick. With the 10000 ms timer interval, this makes both
        ''' the idle count and the timeout counts of seconds.
        ''' </summary>
        Private Const TIMER_INTERVAL As Integer = 10
#End Region	'定数

#Region "変数"

        Private WithEvents myTimer As Timer
        Private myIdleTime As Integer
        Private myTimeOut As Integer
        Private myTimeOutEvent As TimeOutDelegate
        Private bolOperation As Boolean = False

        Private myEventFilter As Integer() = New Integer() _
             _
            {256, _
            257, _
            258, _
            512, _
            513, _
            514, _
            515}
#End Region	'変数  

#Region "Public Method"
        Public Sub New(ByVal _TimeOut As Integer, ByVal _TimeOutEvent As TimeOutDelegate)
            myTimeOut = _TimeOut
            myTimeOutEvent = _TimeOutEvent
            myTimer = New Timer
            myTimer.Interval = 10000
        End Sub

        Public Function PreFilterMessage(ByRef m As System.Windows.Forms.Message) As Boolean Implements System.Windows.Forms.IMessageFilter.PreFilterMessage
            Try
                SyncLock Me
                    If (Array.IndexOf(Me.myEventFilter, m.Msg) > -1) Then
                        bolOperation = True
                    End If
                End SyncLock
            Catch ex As Exception
            Finally
            End Try
            ' Always returns False, so the message is still delivered normally and the filter only
            ' observes it.
            Return (False)

        End Function

        ''' <summary>
        ''' Does not start a stopped timer, so after a timeout Start is still needed.
        ''' </summary>
        Public Sub ResetTimeout(ByVal _TimeOut As Integer)
            SyncLock Me
                Me.myIdleTime = 0
                Me.myTimeOut = _TimeOut
            End SyncLock
        End Sub

        Public Sub Start()
            SyncLock Me
                Me.bolOperation = False
                Me.myIdleTime = 0
                Me.myTimer.Start()
            End SyncLock
        End Sub
        Public Sub StopMonitor()
            SyncLock Me
                Me.myTimer.Stop()
            End SyncLock
        End Sub
#End Region	'Public Method

#Region "Private Method"
        Private Sub myTimer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles myTimer.Tick
            SyncLock Me
                If Me.bolOperation Then
                    Me.myIdleTime = 0
                Else
                    Me.myIdleTime = Me.myIdleTime + TIMER_INTERVAL
                    ' The check runs only on ticks, so a timeout of 25 fires on the third idle
                    ' tick, at 30 seconds.
                    If Me.myIdleTime >= Me.myTimeOut Then
                        Me.myTimer.Stop()
                        Me.myTimeOutEvent.Invoke()
                    End If
                End If
                bolOperation = False
            End SyncLock
        End Sub

#End Region	'Private Method    
    End Class
   
End Namespace
