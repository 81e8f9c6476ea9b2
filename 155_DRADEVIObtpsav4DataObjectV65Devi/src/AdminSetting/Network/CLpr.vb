' Holds the LPR settings of a device: an enable flag, a port number and a queue list, serialized
' to XML as the Lpr type. Copy and Equals cover the same three fields.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network

    <XmlType(TypeName:="Lpr")>
    Public Class CLpr
        Private myEnable As String = "False"
        ''' <summary>
        ''' The port starts empty and is stored as text, with no range check.
        ''' </summary>
        Private myPortNo As String = ""
        Private myQueueList As CLprQueueList = New CLprQueueList()

#Region "Eigenschaft"
        Public Property Enable() As String
            Set(ByVal value As String)
                myEnable = value
            End Set
            Get
                Return myEnable
            End Get
        End Property

        Public Property PortNo() As String
            Set(ByVal value As String)
                myPortNo = value
            End Set
            Get
                Return myPortNo
            End Get
        End Property

        Public Property QueueList() As CLprQueueList
            Set(ByVal value As CLprQueueList)
                myQueueList = value
            End Set
            Get
                Return myQueueList
            End Get
        End Property
#End Region

#Region "Methoden"

        ''' <summary>
        ''' Assigns the strings directly and sets the queue list to what its own Copy returns.
        ''' </summary>
        Public Function Copy() As CLpr

            Dim rtn As CLpr = New CLpr()
            With rtn

                .Enable = Enable
                .PortNo = PortNo
                .QueueList = QueueList.Copy()

            End With

            Return rtn
        End Function

        ''' <summary>
        ''' Returns False at the first mismatch, using ordinal, case-sensitive string comparison.
        ''' Nothing as the argument, or in a compared field, throws NullReferenceException.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CLpr) As Boolean
            With objInfo
                If Not Enable.Equals(.Enable) Then
                    Return False
                End If
                If Not PortNo.Equals(.PortNo) Then
                    Return False
                End If
                If Not QueueList.Equals(.QueueList) Then
                    Return False
                End If
            End With

            Return True
        End Function

#End Region

    End Class
End Namespace
