' Holds the LPR settings in XML-serializable form: an enable flag kept as text, a port number and
' a queue list. The constructor's defaults also fill any element absent from deserialized XML.
' Copy produces a separate instance and Equals compares field by field.
Imports System.Xml.Serialization

Namespace AdminSetting.Network

    <XmlType(TypeName:="Lpr")> _
    Public Class CLpr
        Private myEnable As String
        Private myPortNo As String
        Private myQueueList As Parameter.CLprQueueList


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

        Public Property QueueList() As Parameter.CLprQueueList
            Get
                Return myQueueList
            End Get
            Set(ByVal value As Parameter.CLprQueueList)
                myQueueList = value
            End Set
        End Property

        ''' <summary>
        ''' Enable starts as the text "False" and the port starts empty rather than as a number.
        ''' </summary>
        Public Sub New()
            myEnable = "False"
            myPortNo = String.Empty
            myQueueList = New Parameter.CLprQueueList
        End Sub

        ''' <summary>
        ''' The queue list goes through its own Copy instead of sharing the reference; the strings
        ''' are immutable and are shared.
        ''' </summary>
        Public Function Copy() As CLpr
            Dim objInfo As New CLpr
            With objInfo
                .Enable = Me.Enable
                .PortNo = Me.PortNo
                .QueueList = Me.QueueList.Copy
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' Compares text ordinally and stops at the first difference; objInfo and all fields on
        ''' both sides must be non-null, or a NullReferenceException is thrown.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CLpr) As Boolean
            With objInfo
                If Me.Enable.Equals(.Enable) = False Then Return False
                If Me.PortNo.Equals(.PortNo) = False Then Return False
                If Me.QueueList.Equals(.QueueList) = False Then Return False
            End With
            Return True
        End Function

    End Class
End Namespace
