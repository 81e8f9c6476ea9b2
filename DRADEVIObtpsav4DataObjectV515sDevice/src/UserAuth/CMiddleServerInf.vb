' Groups a language string, a list of middle-server entries and a screen-specific information
' object. Every field is initialized at declaration, so a new instance already has an empty
' language and freshly constructed child objects. Copy and Equals both walk the same three members
' in the same order and delegate to the children's own Copy and Equals.
Namespace UserAuth
    ''' <summary>
    ''' 中継サーバー情報管理ファイルのデータを保持するクラス
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV515s.Device.UserAuth")> Public Class CMiddleServerInf
        ''' <summary>
        ''' 言語
        ''' </summary>
        ''' <remarks></remarks>
        Private myLanguage As String = ""

        ''' <summary>
        ''' 言語を取得または設定する
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Language() As String
            Get
                ' Language starts as an empty string rather than Nothing, so Equals can call
                ' Language.Equals on an instance whose language was never set.
                Return myLanguage
            End Get
            Set(ByVal Value As String)
                myLanguage = Value
            End Set
        End Property

        ''' <summary>
        ''' 中継サーバー一覧
        ''' </summary>
        ''' <remarks></remarks>
        Private myMiddleServerList As New CMiddleServerList

        ''' <summary>
        ''' 中継サーバー一覧を取得または設定する
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property MiddleServerList() As CMiddleServerList
            Get
                ' The list is created at declaration, so this is never Nothing unless a caller
                ' assigns Nothing.
                Return myMiddleServerList
            End Get
            Set(ByVal Value As CMiddleServerList)
                myMiddleServerList = Value
            End Set
        End Property

        ''' <summary>
        ''' 画面固有情報
        ''' </summary>
        ''' <remarks></remarks>
        Private myScreenInf As New CScreenInf

        ''' <summary>
        ''' 画面固有情報を取得または設定する
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ScreenInf() As CScreenInf
            Get
                ' This object is also created at declaration, so ScreenInf.Copy in Copy has an
                ' object to call.
                Return myScreenInf
            End Get
            Set(ByVal Value As CScreenInf)
                myScreenInf = Value
            End Set
        End Property

        ''' <summary>
        ''' オブジェクトを生成する
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
        End Sub


        ''' <summary>
        ''' 自身の複製を生成する
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CMiddleServerInf
            Dim myObj As New CMiddleServerInf
            With myObj
                .Language = Language
                ' The list's Copy builds a new list and fills it with per-element copies, while
                ' the language string is assigned directly because strings are immutable.
                .MiddleServerList = MiddleServerList.Copy
                .ScreenInf = ScreenInf.Copy
            End With
            Return myObj
        End Function

        ''' <summary>
        ''' 自身と指定したオブジェクトが等しいかを判断する
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CMiddleServerInf) As Boolean
            ' Members are compared in order and the first mismatch returns False, and objInfo must
            ' not be Nothing. MiddleServerList.Equals itself returns False for a Nothing argument,
            ' and ScreenInf.Equals compares ID, Message, Type, link buttons and authentication in
            ' turn.
            With objInfo
                '言語
                If Language.Equals(.Language) = False Then
                    Return False
                End If
                '自身の中継サーバー一覧情報
                If MiddleServerList.Equals(.MiddleServerList) = False Then
                    Return False
                End If
                '自身の画面固有情報
                If ScreenInf.Equals(.ScreenInf) = False Then
                    Return False
                End If
            End With
            Return True
        End Function

    End Class
End Namespace
