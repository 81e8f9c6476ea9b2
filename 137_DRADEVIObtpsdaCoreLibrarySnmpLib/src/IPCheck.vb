' Checks a single address string in two independent ways. One is whether it parses as an IPv4 or
' IPv6 address. The other is whether the host answers one ICMP echo within three seconds. Either
' check can be called on its own, in any order.
Imports System
Imports System.Net
Imports System.Net.NetworkInformation

''' <summary>
''' PC内のIPアドレスのフォーマット確認クラス
''' </summary>
''' <remarks></remarks>
Public Class IPCheck
    '-----------------------------------------------------
    Private m_IP As String
    Private m_PingReply As Boolean = False

    '-----------------------------------------------------

    Public Sub New(ByVal IP As String)
        m_IP = IP
    End Sub

    '-----------------------------------------------------
    ''' <summary>
    ''' IPアドレスフォーマット確認
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function CheckFormat() As Boolean
        Try
            Dim address As IPAddress = IPAddress.Parse(m_IP)
        Catch ex As Exception
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' IPアドレスの存在確認(Ping)
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function CheckExist() As Boolean
        Return CheckPing()
    End Function

    '---IPアドレスの存在確認--------------------------------------------------

    ' Pingによる
    ' ・Eth echo reply確認

    Private Function CheckPing() As Boolean
        Dim ping As Ping = New Ping
        Dim reply As PingReply
        Try
            ' Waits up to 3000 ms; an exception, such as a name that cannot be resolved, returns
            ' False without touching m_PingReply.
            reply = ping.Send(m_IP, 3000)
            If reply.Status = System.Net.NetworkInformation.IPStatus.Success Then
                m_PingReply = True
            Else
                m_PingReply = False
            End If
        Catch ex As Exception
            Return False
        Finally
            If Not ping Is Nothing Then
                Try
                    ping.Dispose()
                Catch ex As Exception

                End Try
            End If
            ping = Nothing
        End Try
        ' m_PingReply keeps the last completed result and matters only as this return value.
        Return m_PingReply
    End Function


End Class
