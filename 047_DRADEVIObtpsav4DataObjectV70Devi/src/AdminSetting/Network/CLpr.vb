' Holds LPR print-service settings for XML serialization as "Lpr": an enable flag, a port number
' kept as text (empty by default) and a queue list created in the constructor. Copy duplicates the
' queue list through its own Copy, and Equals compares the two strings ordinally before deferring
' to the queue list's Equals.
Imports System.Xml.Serialization

Namespace AdminSetting.Network
    <XmlType("Lpr")> _
    Public Class CLpr

#Region "declaration"
        Private myEnable As String = "False"
        Private myPortNo As String = ""
        Private myQueueList As Parameter.CLprQueueList
#End Region

#Region "Property"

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

#End Region


        Public Sub New()
            myQueueList = New Parameter.CLprQueueList
        End Sub

        Public Function Copy() As CLpr
            Dim dest As New CLpr()
            dest.Enable = Me.Enable
            dest.PortNo = Me.PortNo
            dest.QueueList = Me.QueueList.Copy()

            Return dest

        End Function

        ''' <summary>
        ''' Typed overload; an Object-typed argument falls back to reference equality, and a Nothing
        ''' argument throws NullReferenceException at the first member access.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CLpr) As Boolean

            With objInfo
                If Not Me.Enable.Equals(.Enable) Then Return False
                If Not Me.PortNo.Equals(.PortNo) Then Return False
                If Not Me.QueueList.Equals(.QueueList) Then Return False

            End With

            Return True

        End Function


    End Class
End Namespace
