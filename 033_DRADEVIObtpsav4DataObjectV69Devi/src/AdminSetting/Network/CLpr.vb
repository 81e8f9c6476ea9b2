' Holds LPR printing settings as an XML-serializable object: an enable switch kept as text, a port
' number kept as text, and a queue list. Copy builds a new instance, assigning the two strings
' directly and taking the queue list from its own Copy. Equals compares the same three members in
' the same order and stops at the first mismatch.
Option Strict On

Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network

    ''' <summary>
    ''' Lprクラス
    ''' </summary>
    <XmlType(TypeName:="Lpr")> _
    Public Class CLpr

        ''' <summary>
        ''' Enable
        ''' </summary>
        Private myEnable As String = "False"
        ''' <summary>
        ''' PortNo
        ''' </summary>
        Private myPortNo As String = ""
        ''' <summary>
        ''' QueueList
        ''' </summary>
        Private myQueueList As CLprQueueList = New CLprQueueList

        ''' <summary>
        ''' Enable
        ''' </summary>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property

        ''' <summary>
        ''' PortNo
        ''' </summary>
        Public Property PortNo() As String
            Get
                ' Default is empty text; any text, numeric or not, is stored unchanged.
                Return myPortNo
            End Get
            Set(ByVal value As String)
                myPortNo = value
            End Set
        End Property

        ''' <summary>
        ''' QueueList
        ''' </summary>
        Public Property QueueList() As CLprQueueList
            Get
                Return myQueueList
            End Get
            Set(ByVal value As CLprQueueList)
                myQueueList = value
            End Set
        End Property

        ''' <summary>
        ''' CLpr
        ''' </summary>
        Public Sub New()
        End Sub


        ''' <summary>
        ''' オブジェクトの複製を作成する
        ''' </summary>
        ''' <returns>複製されたオブジェクト</returns>
        Public Function Copy() As CLpr

            ' The new instance starts from the field defaults, and all three members are
            ' overwritten below.
            Dim objNew As New CLpr

            With objNew
                .Enable = Me.Enable
                .PortNo = Me.PortNo
                ' A Nothing queue list throws NullReferenceException here, because Copy is called
                ' on it.
                .QueueList = Me.QueueList.Copy()
            End With

            Return objNew

        End Function

        ''' <summary>
        ''' このオブジェクトと比較する
        ''' </summary>
        ''' <param name="objInfo">比較するオブジェクト</param>
        ''' <returns>True:一致 False:不一致</returns>
        Public Function Equals(ByVal objInfo As CLpr) As Boolean

            ' objInfo and this instance's three members must not be Nothing. Comparisons are
            ' ordinal and case-sensitive, so "False" and "false" count as different.
            With objInfo
                If Not Me.Enable.Equals(.Enable) Then
                    Return False
                End If
                If Not Me.PortNo.Equals(.PortNo) Then
                    Return False
                End If
                If Not Me.QueueList.Equals(.QueueList) Then
                    Return False
                End If
            End With

            Return True

        End Function

    End Class

End Namespace
