' Holds the LPR protocol settings as two strings plus a nested queue list, serialized under the
' XML type name Lpr, with Copy producing a clone whose queue list comes from that list's own Copy
' and Equals comparing all three members in order.
#Region " Imports "
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV60
#End Region

Namespace AdminSetting.Network
'*****************************************************************
'*****************************************************************
'Ver5.0 Edit
'*****************************************************************
'*****************************************************************

''' <summary>
''' clas of Protocol defautl Lpr info
''' </summary>
''' <remarks></remarks>
<XmlType("Lpr")> _
Public Class CLpr

    ''' <summary>
    ''' Enable is kept as text with the default "False"; nothing in this class checks that it holds
    ''' "True" or "False".
    ''' </summary>
    Private myEnable As String = "False"
    Private myPortNo As String = ""
    Private myQueueList As New Parameter.CLprQueueList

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

    Public Function Copy() As CLpr
        Dim objCopy As New CLpr

        With objCopy
            .Enable = Enable
            .PortNo = PortNo
            .QueueList = QueueList.Copy()
        End With

        Return objCopy
    End Function

    ''' <summary>
    ''' Returns False at the first differing member. Strings compare with String.Equals, so case and
    ''' padding matter: "TRUE" differs from "True". A Nothing argument throws NullReferenceException
    ''' at the first .Enable read.
    ''' </summary>
    Public Function Equals(ByVal objInfo As CLpr) As Boolean
        With objInfo

            If Not Enable.Equals(.Enable) Then _
                Return False

            If Not PortNo.Equals(.PortNo) Then _
                Return False

            If Not QueueList.Equals(.QueueList) Then _
                Return False
        End With

        Return True
    End Function

End Class

End Namespace
