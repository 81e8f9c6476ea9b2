' Describes the LPR print server setting, serialized as type Lpr: an on/off string, a port number
' kept as text and a queue list child object. The constructor sets Enable to "False" and the port
' to String.Empty and creates the queue list, so no field starts as Nothing. Copy clones the queue
' list through its own Copy and shares the immutable strings. The typed Equals compares the three
' members in order and returns at the first difference.
Imports System
Imports System.Collections.Generic
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV345
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network
    ''' <summary>
    ''' Lpr server setting
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(TypeName:="Lpr")> _
    Public Class CLpr

#Region " Member Variables "
        'members
        Private myEnable As String
        ''' <summary>
        ''' Kept as a string, so no numeric range is checked here; String.Empty is the constructor
        ''' default.
        ''' </summary>
        Private myPortNo As String
        Private myQueueList As Parameter.CLprQueueList

#End Region

#Region " Properties "

        ''' <summary>LPR Server</summary>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property

        ''' <summary>Port number</summary>
        Public Property PortNo() As String
            Get
                Return myPortNo
            End Get
            Set(ByVal value As String)
                myPortNo = value
            End Set
        End Property

        ''' <summary>
        ''' Queue
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property QueueList() As Parameter.CLprQueueList
            Get
                Return myQueueList
            End Get
            Set(ByVal value As Parameter.CLprQueueList)
                myQueueList = value
            End Set
        End Property

#End Region

#Region " Constructor "

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            myEnable = "False"
            myPortNo = String.Empty
            myQueueList = New Parameter.CLprQueueList
        End Sub

#End Region

#Region " Methods "

        ''' <summary>
        ''' コピー
        ''' </summary>
        ''' <returns></returns>
        Public Function Copy() As CLpr
            Dim content As New CLpr
            With content
                'パラメータ
                .Enable = Enable
                .PortNo = PortNo
                .QueueList = QueueList.Copy
            End With
            Return content
        End Function

        ''' <summary>
        ''' A Nothing argument throws NullReferenceException; port texts "515" and "0515" compare as
        ''' different because the check is on text, not number.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CLpr) As Boolean
            With objInfo
                If Enable.Equals(.Enable) = False Then Return False
                If PortNo.Equals(.PortNo) = False Then Return False
                If QueueList.Equals(.QueueList) = False Then Return False
            End With
            Return True
        End Function

#End Region

    End Class
End Namespace
