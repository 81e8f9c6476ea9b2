' Holds the LPR settings as two strings plus a queue list, with a member-by-member copy and
' comparison. The constructor sets Enable to "False", PortNo to empty and creates a new queue
' list, so Copy and Equals find no Nothing members on a fresh instance. Copy shares the immutable
' strings and asks the queue list for its own copy. Equals compares the strings ordinally and then
' hands the queue list to that list's own Equals.
Namespace AdminSetting.Network
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV5211.Device.AdminSetting.Network")> _
    Public Class CLpr
        Private myEnable As String
        Private myPortNo As String
        Private myQueueList As Parameter.CLprQueueList

        Public Property Enable() As String
            Get
                Enable = myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property
        Public Property PortNo() As String
            Get
                PortNo = myPortNo
            End Get
            Set(ByVal Value As String)
                myPortNo = Value
            End Set
        End Property
        Public Property QueueList() As Parameter.CLprQueueList
            Get
                QueueList = myQueueList
            End Get
            Set(ByVal Value As Parameter.CLprQueueList)
                myQueueList = Value
            End Set
        End Property

        Public Sub New()
            myEnable = "False"
            myPortNo = ""
            myQueueList = New Parameter.CLprQueueList()
        End Sub

        Public Function Copy() As CLpr

            Dim objInfo As New CLpr
            With objInfo
                .Enable = Enable
                .PortNo = PortNo
                ' The queue list is the only member copied through its own Copy; the strings are
                ' plain assignments.
                .QueueList = QueueList.Copy
            End With

            Copy = objInfo

        End Function
        ''' <summary>
        ''' Stops at the first differing member. objInfo must not be Nothing, and neither may this
        ''' instance's Enable, PortNo or QueueList, or the member access throws
        ''' NullReferenceException.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CLpr) As Boolean

            With objInfo
                If Enable.Equals(.Enable) = False Then
                    Return False
                ElseIf PortNo.Equals(.PortNo) = False Then
                    Return False
                ElseIf QueueList.Equals(.QueueList) = False Then
                    Return False
                End If
            End With

            Equals = True

        End Function
    End Class
End Namespace
