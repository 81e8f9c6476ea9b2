' Holds LPR settings for XmlSerializer under the type name Lpr: an enable flag and a port number,
' both as text, plus a queue list object. Copy reuses the strings and calls the queue list's own
' Copy. Equals compares the three properties and stops at the first difference.
Imports System.Xml.Serialization
Namespace AdminSetting.Network

    <XmlType(TypeName:="Lpr")> _
    Public Class CLpr

        ''' <summary>
        ''' Defaults to "False". This class has no Boolean property over the field.
        ''' </summary>
        Private myEnable As String = "False"
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property

        ''' <summary>
        ''' Empty by default. Because it is stored as text, no range check happens here.
        ''' </summary>
        Private myPortNo As String = ""
        Public Property PortNo() As String
            Get
                Return myPortNo
            End Get
            Set(ByVal value As String)
                myPortNo = value
            End Set
        End Property

        Private myQueueList As New Parameter.CLprQueueList
        Public Property QueueList() As Parameter.CLprQueueList
            Get
                Return myQueueList
            End Get
            Set(ByVal value As Parameter.CLprQueueList)
                myQueueList = value
            End Set
        End Property

        Public Function Copy() As CLpr
            Dim objNew As New CLpr
            objNew.Enable = Me.Enable
            objNew.PortNo = Me.PortNo
            objNew.QueueList = Me.QueueList.Copy

            Return objNew
        End Function

        ''' <summary>
        ''' Strings are compared with case-sensitive String.Equals. A Nothing argument throws
        ''' NullReferenceException.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CLpr) As Boolean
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

                Return True
            End With
        End Function

    End Class

End Namespace
