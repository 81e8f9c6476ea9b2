' Holds the LPR settings (an enable flag, a port and a queue list) as strings plus a queue list
' object, serialised under the XML type name "Lpr". The constructor creates the queue list. Copy
' builds a fresh instance and then replaces that list with QueueList.Copy(). Equals compares the
' same three members in the same order.
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network
    <System.Xml.Serialization.XmlType(TypeName:="Lpr")> _
    Public Class CLpr
        Private myEnable As String = "False"
        Private myPortNo As String = ""
        Private myQueueList As CLprQueueList

        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property
        Public Property PortNo() As String
            Get
                Return myPortNo
            End Get
            Set(ByVal value As String)
                myPortNo = value
            End Set
        End Property
        Public Property QueueList() As CLprQueueList
            Get
                Return myQueueList
            End Get
            Set(ByVal value As CLprQueueList)
                myQueueList = value
            End Set
        End Property

        ''' <summary>
        ''' Creating the list here means a new object's QueueList is not Nothing, which Copy and
        ''' Equals need because they call into it.
        ''' </summary>
        Public Sub New()
            myQueueList = New CLprQueueList
        End Sub

        Public Function Copy() As CLpr
            Dim ret As New CLpr

            With ret
                .Enable = Me.Enable()
                .PortNo = Me.PortNo()
                .QueueList = Me.QueueList.Copy()
            End With

            Return ret
        End Function

        ''' <summary>
        ''' Returns False at the first member that differs. A Nothing argument throws
        ''' NullReferenceException.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CLpr) As Boolean

            With objInfo
                If Me.Enable.Equals(.Enable) = False Then
                    Return False
                End If
                If Me.PortNo.Equals(.PortNo) = False Then
                    Return False
                End If
                If Me.QueueList.Equals(.QueueList) = False Then
                    Return False
                End If
            End With

            Return True
        End Function
    End Class

End Namespace
