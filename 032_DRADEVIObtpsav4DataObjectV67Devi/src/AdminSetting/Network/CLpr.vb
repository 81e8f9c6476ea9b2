Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Network.Parameter


Namespace AdminSetting.Network
    ''' <summary>
    ''' Represents CLpr Class
    ''' </summary>
    ''' <br>Update History: 2011/08/15</br>
    ''' <br>Management Number: 4.1.51100.00 2011/08/15 DATA.NET 4.1</br>
    ''' <br>Management Number: 4.1.51100.05 2011/10/27 Saas対応開発</br>
    <XmlType(TypeName:="Lpr")> _
   Public Class CLpr

        ''' <summary>
        ''' Disabled by default. PortNo starts empty and is kept as text that this class does not
        ''' check.
        ''' </summary>
        Private myEnable As String = "False"
        Private myPortNo As String = ""         'As String
        Private myQueueList As CLprQueueList = New CLprQueueList   'As CLprQueueList


#Region " Public Properties "

        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal Value As String)
                Me.myEnable = Value
            End Set
        End Property

        Public Property PortNo() As String
            Get
                Return Me.myPortNo
            End Get
            Set(ByVal Value As String)
                Me.myPortNo = Value
            End Set
        End Property


        Public Property QueueList() As CLprQueueList
            Get
                Return Me.myQueueList
            End Get
            Set(ByVal Value As CLprQueueList)
                Me.myQueueList = Value
            End Set
        End Property

#End Region

        ''' <summary>
        ''' <br>Note       : Class Constructor </br>
        ''' <br>Date       : 2011/08/15</br>
        ''' </summary>
        Public Sub New()

        End Sub

        ''' <summary>
        ''' <br>Note       : Copy </br>
        ''' <br>Date       : 2011/08/15</br>
        ''' </summary>
        Public Function Copy() As CLpr
            ' QueueList goes through its own Copy rather than being assigned by reference.
            Dim retInfo As CLpr = New CLpr

            With retInfo
                .Enable = Me.Enable
                .PortNo = Me.PortNo
                .QueueList = Me.QueueList.Copy
            End With

            Return retInfo
        End Function


        ''' <summary>
        ''' <br>Note       : The Equals method compares this instance with a specified Object.　</br>
        ''' <br>Date       : 2011/08/15</br>
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CLpr) As Boolean

            ' This is an overload of Equals using ordinal string comparison. A Nothing argument
            ' throws NullReferenceException.
            With objInfo

                If Not (Me.Enable.Equals(.Enable)) Then Return False
                If Not (Me.PortNo.Equals(.PortNo)) Then Return False
                If Not (Me.QueueList.Equals(.QueueList)) Then Return False
            End With

            Return True
        End Function

    End Class
End Namespace
