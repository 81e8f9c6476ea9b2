' Holds LPR settings for XML: an enable flag and a port number kept as text, plus a queue list.
' Copy fills a new instance field by field and takes a copy of the queue list instead of sharing
' it. Equals compares the enable flag, the port number and the queue list in that order, and
' returns False at the first difference.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network

    <XmlType(TypeName:="Lpr")> _
    Public Class CLpr

        Private myEnable As String = "False"
        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal Value As String)
                Me.myEnable = Value
            End Set
        End Property

        ''' <summary>
        ''' Starts as an empty string rather than Nothing, so Equals can call String.Equals on it
        ''' for a fresh instance.
        ''' </summary>
        Private myPortNo As String = ""
        Public Property PortNo() As String
            Get
                Return Me.myPortNo
            End Get
            Set(ByVal Value As String)
                Me.myPortNo = Value
            End Set
        End Property

        Private myQueueList As New CLprQueueList
        Public Property QueueList() As CLprQueueList
            Get
                Return Me.myQueueList
            End Get
            Set(ByVal Value As CLprQueueList)
                Me.myQueueList = Value
            End Set
        End Property

        ''' <summary>CLpr</summary>
        Public Sub New()

        End Sub

#Region "Copy"
        ''' <summary>Copy</summary>
        Public Function Copy() As CLpr

            Dim objInfo As New CLpr
            With objInfo
                .Enable = Me.Enable
                .PortNo = Me.PortNo
                .QueueList = DirectCast(Me.QueueList.Copy(), CLprQueueList)
            End With

            Copy = objInfo

            objInfo = Nothing

        End Function
#End Region

#Region "Original Overloaded Functions"
        ''' <summary>Equals</summary>
        Public Overloads Function Equals(ByVal objInfo As CLpr) As Boolean

            ' objInfo and its members are not checked for Nothing.
            With objInfo

                'Enable
                If Not Me.Enable.Equals(.Enable) Then
                    Return False
                End If

                'PortNo
                If Not Me.PortNo.Equals(.PortNo) Then
                    Return False
                End If

                ' Whether two queue lists match is decided entirely by CLprQueueList.Equals.
                If Not Me.QueueList.Equals(.QueueList) Then
                    Return False
                End If

            End With

            objInfo = Nothing

            Return True

        End Function
#End Region

    End Class
End Namespace
