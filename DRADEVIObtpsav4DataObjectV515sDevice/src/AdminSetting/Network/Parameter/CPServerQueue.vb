' Describes one queue of a PServer entry with four strings. It supplies a Copy and a
' field-by-field Equals, which CPServerQueueList uses for its own Copy and Equals.
Namespace AdminSetting.Network.Parameter

    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV515s.Device.AdminSetting.Network.Parameter")> _
    Public Class CPServerQueue

#Region " Member  "

        ''' <summary>
        ''' Fields start as "" so Equals can call String.Equals on a new object. A property set to
        ''' Nothing makes Equals raise NullReferenceException.
        ''' </summary>
        Private myIndex As String = ""
            Private myFileServer As String = ""
            Private myQueueName As String = ""
            Private myStatus As String = ""
#End Region

#Region " Property  "

        Public Property Index() As String
            Get
                Return myIndex
            End Get
            Set(ByVal value As String)
                myIndex = value
            End Set
        End Property

        Public Property FileServer() As String
            Get
                Return myFileServer
            End Get
            Set(ByVal value As String)
                myFileServer = value
            End Set
        End Property

        Public Property QueueName() As String
            Get
                Return myQueueName
            End Get
            Set(ByVal value As String)
                myQueueName = value
            End Set
        End Property

        Public Property Status() As String
            Get
                Return myStatus
            End Get
            Set(ByVal value As String)
                myStatus = value
            End Set
        End Property
#End Region

#Region " Method  "

        Public Function Copy() As CPServerQueue

            ' Strings are immutable, so assigning them gives the copy independent values, and a
            ' later Set on one object leaves the other unchanged.
            Dim objInfo As New CPServerQueue()
            With objInfo
                .Index = Me.Index
                .FileServer = Me.FileServer
                .QueueName = Me.QueueName
                .Status = Me.Status
            End With

            Return objInfo
        End Function

        Public Overloads Function Equals(ByVal objInfo As CPServerQueue) As Boolean

            ' objInfo must not be Nothing. The four values are compared in order with ordinal,
            ' case-sensitive String.Equals, and the first difference returns False, so a QueueName
            ' of "Q1" and one of "q1" differ.
            With objInfo
                If Not Me.Index.Equals(.Index) Then
                    Return False
                End If
                If Not Me.FileServer.Equals(.FileServer) Then
                    Return False
                End If
                If Not Me.QueueName.Equals(.QueueName) Then
                    Return False
                End If
                If Not Me.Status.Equals(.Status) Then
                    Return False
                End If
            End With

            Return True
        End Function
#End Region

    End Class

End Namespace
