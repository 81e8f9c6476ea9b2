' Holds the track registration options: the Edit flag, a Directories number, the choice between
' TrackToOU and TrackToAttribute with its attribute name, the password choice (Password,
' PasswordToSame or PasswordToText with its text) and an import table. setDefault holds the only
' logic. When Edit is False it restores the default choices, and when Edit is True it leaves
' everything alone, so callers can call it repeatedly without wiping an edit. setDefault never
' changes Edit or Directories.
Namespace Data.Info.Parameter
    Public Class CSearchTrack
        ''' <summary>
        ''' Controls whether setDefault resets anything; it starts False, so the first setDefault
        ''' call on a new instance applies the defaults.
        ''' </summary>
        Private myEdit As Boolean
        Private myDirectories As Integer
        Private myTrackToOU As Boolean
        Private myTrackToAttribute As Boolean
        ''' <summary>
        ''' setDefault fills this with the department attribute constant while it turns
        ''' TrackToAttribute off, so the name is set even when that option is not chosen.
        ''' </summary>
        Private myTrackToAttributeValue As String

        Private myPassword As Boolean
        Private myPasswordToSame As Boolean
        Private myPasswordToText As Boolean
        ''' <summary>
        ''' Only used together with PasswordToText; setDefault resets it to an empty string, not
        ''' Nothing.
        ''' </summary>
        Private myPasswordToTextValue As String

        Private myImportArrayData As String(,)
        ''' <summary>
        ''' 編集要、不要
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>
        ''' </remarks>
        Friend Property Edit() As Boolean
            Get
                Return myEdit
            End Get
            Set(ByVal value As Boolean)
                myEdit = value
            End Set
        End Property

        Friend Property Directories() As Integer
            Get
                Return myDirectories
            End Get
            Set(ByVal Value As Integer)
                myDirectories = Value
            End Set
        End Property

        ''' <summary>
        ''' 要素名で登録対象
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>
        ''' </remarks>
        Friend Property TrackToOU() As Boolean
            Get
                Return myTrackToOU
            End Get
            Set(ByVal Value As Boolean)
                myTrackToOU = Value
            End Set
        End Property

        ''' <summary>
        ''' 属性値で登録対象
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>
        ''' </remarks>
        Friend Property TrackToAttribute() As Boolean
            Get
                Return myTrackToAttribute
            End Get
            Set(ByVal Value As Boolean)
                myTrackToAttribute = Value
            End Set
        End Property

        ''' <summary>
        ''' 属性値で登録対象の属性
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>
        ''' </remarks>
        Friend Property TrackToAttributeValue() As String
            Get
                Return myTrackToAttributeValue
            End Get
            Set(ByVal Value As String)
                myTrackToAttributeValue = Value
            End Set
        End Property

        ''' <summary>
        ''' パスワード設定が必要な場合True
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>
        ''' </remarks>
        Friend Property Password() As Boolean
            Get
                Return myPassword
            End Get
            Set(ByVal value As Boolean)
                myPassword = value
            End Set
        End Property

        ''' <summary>
        ''' ユーザーパスワードと同じ設定の場合はTrue
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>
        ''' </remarks>
        Friend Property PasswordToSame() As Boolean
            Get
                Return myPasswordToSame
            End Get
            Set(ByVal Value As Boolean)
                myPasswordToSame = Value
            End Set
        End Property

        ''' <summary>
        ''' テキスト指定の場合はTrue
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>
        ''' </remarks>
        Friend Property PasswordToText() As Boolean
            Get
                Return myPasswordToText
            End Get
            Set(ByVal Value As Boolean)
                myPasswordToText = Value
            End Set
        End Property

        ''' <summary>
        ''' パスワード設定をテキストで指定する場合のテキスト
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>
        ''' </remarks>
        Friend Property PasswordToTextValue() As String
            Get
                Return myPasswordToTextValue
            End Get
            Set(ByVal Value As String)
                myPasswordToTextValue = Value
            End Set
        End Property

        Friend Property ImportArrayData() As String(,)
            Get
                Return myImportArrayData
            End Get
            Set(ByVal Value As String(,))
                myImportArrayData = Value
            End Set
        End Property

        Friend Sub setDefault()
            ' With Edit True the whole Sub does nothing: for example, once Edit is set after a
            ' change by the user, a later call keeps TrackToOU, the password choices and the
            ' import table as they were.
            If Not Edit Then
                'メール登録項目を編集してない場合に初期化
                Me.TrackToOU = True
                ' TrackToOU and TrackToAttribute are set as a pair with exactly one True; the
                ' setters do not enforce this, so only setDefault guarantees it.
                Me.TrackToAttribute = False
                Me.TrackToAttributeValue = DRADEVIO.bt.psa.v2.Library.LDAPSearchLib.Constant.Parameter.Attributes.DEPARTMENT
                Me.Password = False
                ' The password source is paired the same way: PasswordToSame True and
                ' PasswordToText False, while Password itself is False.
                Me.PasswordToSame = True
                Me.PasswordToText = False
                Me.PasswordToTextValue = ""
                ' Drops any previously loaded import table, so readers of ImportArrayData must
                ' handle Nothing after a reset.
                Me.ImportArrayData = Nothing
            End If
        End Sub

    End Class
End Namespace
