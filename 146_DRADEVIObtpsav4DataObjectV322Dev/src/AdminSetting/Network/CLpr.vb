' Holds LPR settings for XML serialization under the type name Lpr: an enable string, a port
' number kept as text and a queue list. Copy duplicates the two strings and takes the queue list
' from its own Copy. Equals compares the same three members in order and returns False at the
' first difference.
Option Strict On
Option Explicit On

Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network
    ''' <summary>
    ''' Lpr v f[^
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(TypeName:="Lpr")> _
    Public Class CLpr
        ''' <summary>
        ''' Defaults to "False". This class offers no Boolean wrapper for the flag, so callers work
        ''' with the string directly.
        ''' </summary>
        Private myEnable As String = Boolean.FalseString
        ''' <summary>
        ''' Lpr@\Lm
        ''' </summary>
        ''' <value></value>
        ''' <remarks></remarks>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property

        ''' <summary>
        ''' The port number is stored as text and starts empty, so Equals compares it as a string:
        ''' "10" and "010" count as different.
        ''' </summary>
        Private myPortNo As String = ""
        ''' <summary>
        ''' |[gԍ
        ''' </summary>
        ''' <value></value>
        ''' <remarks></remarks>
        Public Property PortNo() As String
            Get
                Return myPortNo
            End Get
            Set(ByVal value As String)
                myPortNo = value
            End Set
        End Property

        Private myQueueList As New CLprQueueList
        ''' <summary>
        ''' LprQueueList v f[^
        ''' </summary>
        ''' <value></value>
        ''' <remarks></remarks>
        Public Property QueueList() As CLprQueueList
            Get
                Return myQueueList
            End Get
            Set(ByVal value As CLprQueueList)
                myQueueList = value
            End Set
        End Property

        ''' <summary>
        ''' Rs[MɎgpB
        ''' </summary>
        ''' <remarks></remarks>
        Public Function Copy() As CLpr
            Dim obj As New CLpr()
            With obj
                .Enable = Enable
                .PortNo = PortNo
                .QueueList = QueueList.Copy()
            End With
            Return obj
        End Function

        ''' <summary>
        ''' Rs[Ƀf[^r
        ''' </summary>
        ''' <param name="objInfo">URq</param>
        ''' <returns>`True:Rs[     False:Rs[mGȂ</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CLpr) As Boolean
            ' The argument must not be Nothing, because the With block reads its members directly.
            ' The queue list is compared through its own Equals.
            With objInfo
                If Enable.Equals(.Enable) = False Then
                    Return False
                ElseIf PortNo.Equals(.PortNo) = False Then
                    Return False
                ElseIf QueueList.Equals(.QueueList) = False Then
                    Return False
                End If
            End With
            Return True
        End Function

    End Class
End Namespace
