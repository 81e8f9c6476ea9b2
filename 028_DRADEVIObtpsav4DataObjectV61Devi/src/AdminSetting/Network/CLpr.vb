' Holds LPR settings as XML-serializable text under the "Lpr" type name: an enable flag, a port
' number and a queue list. The constructor gives each field a non-Nothing default, and Copy and
' Equals both rely on that because they call methods on every field.
Imports System
Imports System.Xml
Imports System.Xml.Serialization

Imports DRADEVIO.bt.psa.v4.DataObjectV61

Namespace AdminSetting.Network

    <System.Xml.Serialization.XmlType(TypeName:="Lpr")> _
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
            ' Starts as an empty string rather than Nothing, so Equals can call String.Equals on
            ' it.
            myPortNo = ""
            myQueueList = New Parameter.CLprQueueList
        End Sub

        Public Function Copy() As CLpr
            Dim tmp As New CLpr
            With tmp
                .Enable = Enable
                .PortNo = PortNo
                ' The queue list is produced by its own Copy rather than shared; the strings are
                ' immutable and can be assigned directly.
                .QueueList = QueueList.Copy()
            End With
            Return tmp
        End Function

        Public Function Equals(ByVal objInfo As CLpr) As Boolean
            ' Returns False at the first differing field in declaration order. A Nothing argument
            ' or field throws NullReferenceException.
            With objInfo
                If Enable.Equals(.Enable) = False Then Return False
                If PortNo.Equals(.PortNo) = False Then Return False
                If QueueList.Equals(.QueueList) = False Then Return False
            End With
            Return True
        End Function

    End Class

End Namespace
