' Holds the middle-server settings used for user authentication: a language string, a typed list
' of middle-server control entries, and the screen information (ID, message, type, link buttons
' and authentication settings). CMiddleServerInf owns one CMiddleServerList and one CScreenInf,
' and each constructor fills every field with an empty string or a new empty object. Copy works
' downward through the same tree, building a new parent and calling Copy on each child, so the
' copy never shares the list or screen objects with the source. Equals also works downward, field
' by field, and returns False at the first field that differs.
Namespace UserAuth
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV65.Device.UserAuth")> _
    Public Class CMiddleServerInf

#Region "Field"
        ''' <summary>
        ''' Set to an empty string by the constructor; Equals calls Language.Equals on this value,
        ''' so it must not be Nothing when instances are compared.
        ''' </summary>
        Private myLanguage As String
        Private myMiddleServerList As CMiddleServerList
        Private myScreenInf As CScreenInf
#End Region

#Region "Property"
        Public Property Language() As String
            Get
                Return myLanguage
            End Get
            Set(ByVal value As String)
                myLanguage = value
            End Set
        End Property

        Public Property MiddleServerList() As CMiddleServerList
            Get
                Return myMiddleServerList
            End Get
            Set(ByVal value As CMiddleServerList)
                myMiddleServerList = value
            End Set
        End Property

        Public Property ScreenInf() As CScreenInf
            Get
                Return myScreenInf
            End Get
            Set(ByVal value As CScreenInf)
                myScreenInf = value
            End Set
        End Property
#End Region

#Region "constructor"
        ''' <summary>
        ''' CMiddleServerInfコンストラクタです。
        ''' </summary>
        Public Sub New()
            ' The children are never left Nothing here, because Copy and Equals call methods on
            ' them without checking for Nothing.
            myLanguage = ""
            myMiddleServerList = New CMiddleServerList()
            myScreenInf = New CScreenInf()
        End Sub
#End Region

#Region "public Method"
        ''' <summary>
        ''' コピー
        ''' </summary>
        ''' <returns>CMiddleServerInf</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CMiddleServerInf
            ' Strings are immutable, so Language can be assigned directly; the list and screen
            ' info are copied through their own Copy methods so that later edits to the copy do
            ' not reach the source.
            Dim ret As New CMiddleServerInf
            With ret
                .Language = Me.Language
                .MiddleServerList = Me.MiddleServerList.Copy()
                .ScreenInf = Me.ScreenInf.Copy()
            End With
            Return ret
        End Function

        ''' <summary>
        ''' 比較
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns>Boolean</returns>
        ''' <remarks>引数の情報クラスと一致する場合Trueを戻します</remarks>
        Public Function Equals(ByVal objInfo As CMiddleServerInf) As Boolean
            ' objInfo must not be Nothing, because the first check reads its Language. The order
            ' is language, then server list, then screen info. String.Equals is ordinal and
            ' case-sensitive, so "en" and "EN" count as different.
            With objInfo
                If Not Me.Language.Equals(.Language) Then Return False
                If Not Me.MiddleServerList.Equals(.MiddleServerList) Then Return False
                If Not Me.ScreenInf.Equals(.ScreenInf) Then Return False
            End With
            Return True
        End Function
#End Region

    End Class

    ''' <summary>
    ''' Strongly typed list of CMiddleServerControl entries built on CollectionBase. The typed
    ''' members forward to the inner List, so the usual IList rules apply, such as an out-of-range
    ''' index throwing.
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV65.Device.UserAuth")> _
    Public Class CMiddleServerList
        Inherits CollectionBase

        Default Public Property Item(ByVal index As Integer) As Parameter.CMiddleServerControl
            Get
                ' The cast succeeds as long as entries enter only through the typed Add, Insert
                ' and Item setter, which accept only CMiddleServerControl.
                Return DirectCast(List(index), Parameter.CMiddleServerControl)
            End Get
            Set(ByVal Value As Parameter.CMiddleServerControl)
                List(index) = Value
            End Set
        End Property
        Public Function Add(ByVal value As Parameter.CMiddleServerControl) As Integer
            Return (List.Add(value))
        End Function
        Public Function IndexOf(ByVal value As Parameter.CMiddleServerControl) As Integer
            Return (List.IndexOf(value))
        End Function
        Public Sub Insert(ByVal index As Integer, ByVal value As Parameter.CMiddleServerControl)
            List.Insert(index, value)
        End Sub
        Public Sub Remove(ByVal value As Parameter.CMiddleServerControl)
            List.Remove(value)
        End Sub
        Public Function Contains(ByVal value As Parameter.CMiddleServerControl) As Boolean
            Return (List.Contains(value))
        End Function

#Region "コピー"
        ''' <summary>
        ''' コピー
        ''' </summary>
        ''' <returns>CMiddleServerList</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CMiddleServerList
            ' Builds a new list in the same order and copies each element with its own Copy. An
            ' empty source gives an empty list.
            Dim ret As New CMiddleServerList
            For ii As Integer = 0 To Count - 1
                ret.Add(Me.Item(ii).Copy())
            Next ii
            Return ret
        End Function
#End Region

#Region "比較"
        ''' <summary>
        ''' 比較
        ''' </summary>
        ''' <param name="objInfo">比較オブジェクト</param>
        ''' <returns>True(同じ) / False(異なる)</returns>
        ''' <remarks>引数の情報クラスと一致する場合Trueを戻します。</remarks>
        Public Function Equals(ByVal objInfo As CMiddleServerList) As Boolean
            ' A Nothing argument counts as unequal rather than throwing, unlike the Equals of the
            ' parent class.
            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Me.Count Then Return False

            ' The comparison goes by position, so two lists that hold the same entries in a
            ' different order are unequal. For example, [A,B] and [B,A] fail at index 0.
            For ii As Integer = 0 To Count - 1
                If Not objInfo.Item(ii).Equals(Me.Item(ii)) Then Return False
            Next ii

            Return True

        End Function
#End Region

    End Class

    ''' <summary>
    ''' Screen information: three strings plus a link-button list and an authentication object, each
    ''' created non-Nothing by the constructor.
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV65.Device.UserAuth")> _
    Public Class CScreenInf

#Region "Field"
        Private myID As String
        Private myMessage As String
        Private myType As String
        Private myLinkButtonList As Parameter.CLinkButtonList
        Private myAutheintication As Parameter.CMiddleServerAuthentication
#End Region

#Region "Property"
        Public Property ID() As String
            Get
                Return myID
            End Get
            Set(ByVal value As String)
                myID = value
            End Set
        End Property

        Public Property Message() As String
            Get
                Return myMessage
            End Get
            Set(ByVal value As String)
                myMessage = value
            End Set
        End Property

        Public Property Type() As String
            Get
                Return myType
            End Get
            Set(ByVal value As String)
                myType = value
            End Set
        End Property

        Public Property LinkButtonList() As Parameter.CLinkButtonList
            Get
                Return myLinkButtonList
            End Get
            Set(ByVal value As Parameter.CLinkButtonList)
                myLinkButtonList = value
            End Set
        End Property

        Public Property Autheintication() As Parameter.CMiddleServerAuthentication
            Get
                Return myAutheintication
            End Get
            Set(ByVal value As Parameter.CMiddleServerAuthentication)
                myAutheintication = value
            End Set
        End Property

#End Region
#Region "constructor"
        ''' <summary>
        ''' CScreenInfコンストラクタです。
        ''' </summary>
        Public Sub New()
            ' The empty strings matter because Equals calls ID.Equals, Message.Equals and
            ' Type.Equals directly on these fields.
            myID = ""
            myMessage = ""
            myType = ""
            myLinkButtonList = New Parameter.CLinkButtonList()
            myAutheintication = New Parameter.CMiddleServerAuthentication()
        End Sub
#End Region

#Region "public Method"
        ''' <summary>
        ''' コピー
        ''' </summary>
        ''' <returns>CScreenInf</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CScreenInf
            ' The strings are assigned, and the link-button list and authentication settings are
            ' copied through their own Copy methods.
            Dim ret As New CScreenInf
            With ret
                .ID = Me.ID
                .Message = Me.Message
                .Type = Me.Type
                .LinkButtonList = Me.LinkButtonList.Copy()
                .Autheintication = Me.Autheintication.Copy()
            End With
            Return ret
        End Function

        ''' <summary>
        ''' 比較
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns>Boolean</returns>
        ''' <remarks>引数の情報クラスと一致する場合Trueを戻します</remarks>
        Public Function Equals(ByVal objInfo As CScreenInf) As Boolean
            ' objInfo must be non-Nothing, and so must this instance's fields. The checks run in
            ' declaration order and stop at the first difference.
            With objInfo
                If Not Me.ID.Equals(.ID) Then Return False
                If Not Me.Message.Equals(.Message) Then Return False
                If Not Me.Type.Equals(.Type) Then Return False
                If Not Me.LinkButtonList.Equals(.LinkButtonList) Then Return False
                If Not Me.Autheintication.Equals(.Autheintication) Then Return False
            End With
            Return True
        End Function
#End Region
    End Class

End Namespace
