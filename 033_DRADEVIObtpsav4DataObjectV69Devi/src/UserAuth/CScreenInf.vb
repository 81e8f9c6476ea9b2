' Holds one screen's ID, message and type text together with its link buttons and authentication
' settings, in the same XML namespace as CMiddleServerInf, which owns an instance. Copy rebuilds
' the nested button list and authentication object through their own Copy methods, and Equals
' walks the same five values in order.
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.Parameter

Namespace UserAuth
    ''' <summary>
    ''' 画面の情報を保持するクラス
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV69.Device.UserAuth")> _
    Public Class CScreenInf
#Region "メンバー"
        ''' <summary>
        ''' The three string fields start as empty strings so Equals can call ID, Message and Type
        ''' Equals on a default instance; a property set to Nothing makes that call throw
        ''' NullReferenceException.
        ''' </summary>
        Private myID As String = ""
        Private myMessage As String = ""
        Private myType As String = ""
        Private myLinkButtonList As New CLinkButtonList
        Private myAutheintication As New CMiddleServerAuthentication
#End Region
#Region "プロパティ"
        Public Property ID() As String
            Get
                Return Me.myID
            End Get
            Set(ByVal value As String)
                Me.myID = value
            End Set
        End Property
        Public Property Message() As String
            Get
                Return Me.myMessage
            End Get
            Set(ByVal value As String)
                Me.myMessage = value
            End Set
        End Property
        Public Property Type() As String
            Get
                Return Me.myType
            End Get
            Set(ByVal value As String)
                Me.myType = value
            End Set
        End Property
        Public Property LinkButtonList() As CLinkButtonList
            Get
                Return Me.myLinkButtonList
            End Get
            Set(ByVal value As CLinkButtonList)
                Me.myLinkButtonList = value
            End Set
        End Property
        Public Property Autheintication() As CMiddleServerAuthentication
            Get
                Return Me.myAutheintication
            End Get
            Set(ByVal value As CMiddleServerAuthentication)
                Me.myAutheintication = value
            End Set
        End Property
#End Region
#Region " メソッド "
        ''' <summary>
        ''' オブジェクトのコピーを作成
        ''' </summary>
        ''' <returns>オブジェクトのコピー</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CScreenInf
            Dim objScreen As New CScreenInf

            With objScreen
                .ID = Me.ID
                .Message = Me.Message
                .Type = Me.Type
                ' The nested objects come from their own Copy methods instead of being assigned by
                ' reference, while the strings can be shared because they are immutable.
                .LinkButtonList = Me.LinkButtonList.Copy()
                .Autheintication = Me.Autheintication.Copy
            End With

            Return objScreen
        End Function
        ''' <summary>
        ''' オブジェクトの値が等しいかどうかを判断します
        ''' </summary>
        ''' <param name="objInfo">比較対象となるオブジェクト</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CScreenInf) As Boolean
            ' String fields compare ordinally and case-sensitively, so "A" and "a" differ; a
            ' Nothing objInfo throws NullReferenceException at the first field read.
            With objInfo
                If Me.ID.Equals(.ID) = False Then Return False
                If Me.Message.Equals(.Message) = False Then Return False
                If Me.Type.Equals(.Type) = False Then Return False
                If Me.LinkButtonList.Equals(.LinkButtonList) = False Then Return False
                If Me.Autheintication.Equals(.Autheintication) = False Then Return False
            End With
            Return True
        End Function
#End Region
    End Class
End Namespace
