Namespace Data.Info.Parameter

''' <summary>LDFファイル設定クラス</summary>
''' <remarks>LDFファイル設定データを保存する</remarks>
Friend Class CLdfSetting

#Region "変数"

    '設定状態
    Private myEdit As Boolean

    'アイテム1
    Private myCmbItem01 As String


    'パスワード設定の有効
    Private myChkPassword As Boolean = False

    'パスワード入力状態
    Private myRdoPasswordComboBox As Boolean = True

    'パスワードコンボ指定
    Private myCmbPassword As String

    'パスワードの手動入力
    Private myRdoPasswordTextBox As Boolean

    'パスワードテキスト
    Private myTxtPassWord As String

    '定型宛先コード1
    Private myCmbItem03 As String

    '定型宛先コード2
    Private myCmbItem04 As String


    'コードページ
    'UTF8を使用する
    Private myCodePageUtf8 As Boolean = False
    'OS設定に従う
    Private myCodePageDefault As Boolean = True
    'OS設定に従う コード
    Private myCodePageDefaultCode As Integer
    'OS設定に従う 名前
    Private myCodePageDefaultName As String
    '手動設定
    Private myCodePageManual As Boolean = False
    '手動設定 コード
    Private myCodePageManualCode As Integer
    '手動設定 名前
    Private myCodePageManualName As String

#End Region

#Region "プロパティ"

    ''' <summary>設定状態</summary>
    ''' <value>設定状態</value>
    ''' <returns>設定状態</returns>
    ''' <remarks>設定状態</remarks>
    Friend Property Edit() As Boolean
        Get
            ' This is False on a new instance.
            Return myEdit
        End Get
        Set(ByVal value As Boolean)
            myEdit = value
        End Set
    End Property

    ''' <summary>アイテム1</summary>
    ''' <value>アイテム1設定値</value>
    ''' <returns>アイテム1設定値</returns>
    ''' <remarks>アイテム1設定値</remarks>
    Friend Property CmbItem01() As String
        Get
            ' This and CmbItem03 and CmbItem04 start as Nothing until set.
            Return myCmbItem01
        End Get
        Set(ByVal value As String)
            myCmbItem01 = value
        End Set
    End Property

    ''' <summary>パスワード設定の有効</summary>
    ''' <value>パスワード設定の有効</value>
    ''' <returns>パスワード設定の有効</returns>
    ''' <remarks>パスワード設定の有効</remarks>
    Friend Property ChkPassword() As Boolean
        Get
            ' The password setting is off by default.
            Return myChkPassword
        End Get
        Set(ByVal value As Boolean)
            myChkPassword = value
        End Set
    End Property

    ''' <summary>パスワード入力状態</summary>
    ''' <value>パスワード入力状態</value>
    ''' <returns>パスワード入力状態</returns>
    ''' <remarks>パスワード入力状態</remarks>
    Friend Property RdoPasswordComboBox() As Boolean
        Get
            ' The combo source is the default; RdoPasswordTextBox starts False. Setting one does
            ' not clear the other, so the caller keeps them exclusive.
            Return myRdoPasswordComboBox
        End Get
        Set(ByVal value As Boolean)
            myRdoPasswordComboBox = value
        End Set
    End Property

    ''' <summary>パスワードコンボ指定</summary>
    ''' <value>パスワードコンボ指定</value>
    ''' <returns>パスワードコンボ指定</returns>
    ''' <remarks>パスワードコンボ指定</remarks>
    Friend Property CmbPassword() As String
        Get
            ' This and TxtPassWord start as Nothing, so readers must handle Nothing as well as an
            ' empty string.
            Return myCmbPassword
        End Get
        Set(ByVal value As String)
            myCmbPassword = value
        End Set
    End Property

    ''' <summary>パスワードの手動入力</summary>
    ''' <value>パスワードの手動入力</value>
    ''' <returns>パスワードの手動入力</returns>
    ''' <remarks>パスワードの手動入力</remarks>
    Friend Property RdoPasswordTextBox() As Boolean
        Get
            Return myRdoPasswordTextBox
        End Get
        Set(ByVal value As Boolean)
            myRdoPasswordTextBox = value
        End Set
    End Property

    ''' <summary>パスワードテキスト</summary>
    ''' <value>パスワードテキスト</value>
    ''' <returns>パスワードテキスト</returns>
    ''' <remarks>パスワードテキスト</remarks>
    Friend Property TxtPassWord() As String
        Get
            ' The text is stored exactly as given, with no length or content check.
            Return myTxtPassWord
        End Get
        Set(ByVal value As String)
            myTxtPassWord = value
        End Set
    End Property

    ''' <summary>定型宛先コード1</summary>
    ''' <value>定型宛先コード1</value>
    ''' <returns>定型宛先コード1</returns>
    ''' <remarks>定型宛先コード1</remarks>
    Friend Property CmbItem03() As String
        Get
            Return myCmbItem03
        End Get
        Set(ByVal value As String)
            myCmbItem03 = value
        End Set
    End Property

    ''' <summary>定型宛先コード2</summary>
    ''' <value>定型宛先コード2</value>
    ''' <returns>定型宛先コード2</returns>
    ''' <remarks>定型宛先コード2</remarks>
    Friend Property CmbItem04() As String
        Get
            Return myCmbItem04
        End Get
        Set(ByVal value As String)
            myCmbItem04 = value
        End Set
    End Property


    ''' <summary>コードページ UTF8を使用</summary>
    ''' <value>コードページ UTF8を使用</value>
    ''' <returns>コードページ UTF8を使用</returns>
    ''' <remarks>コードページ UTF8を使用</remarks>
    Friend Property CodePageUtf8() As Boolean
        Get
            ' Of the three code-page choices, only CodePageDefault starts True, so following the
            ' OS setting is the initial choice. None of the setters clear the other two flags, so
            ' the caller must keep exactly one of them True.
            Return myCodePageUtf8
        End Get
        Set(ByVal value As Boolean)
            myCodePageUtf8 = value
        End Set
    End Property

    ''' <summary>コードページ OS設定に従う</summary>
    ''' <value>コードページ OS設定に従う</value>
    ''' <returns>コードページ OS設定に従う</returns>
    ''' <remarks>コードページ OS設定に従う</remarks>
    Friend Property CodePageDefault() As Boolean
        Get
            Return myCodePageDefault
        End Get
        Set(ByVal value As Boolean)
            myCodePageDefault = value
        End Set
    End Property

    ''' <summary>コードページ OS設定に従う コード</summary>
    ''' <value>コードページ OS設定に従う コード</value>
    ''' <returns>コードページ OS設定に従う コード</returns>
    ''' <remarks>コードページ OS設定に従う コード</remarks>
    Friend Property CodePageDefaultCode() As Integer
        Get
            ' This starts at 0 and its name at Nothing. The code and the name are stored
            ' separately, and nothing checks that they describe the same code page.
            Return myCodePageDefaultCode
        End Get
        Set(ByVal value As Integer)
            myCodePageDefaultCode = value
        End Set
    End Property

    ''' <summary>コードページ OS設定に従う 名前</summary>
    ''' <value>コードページ OS設定に従う 名前</value>
    ''' <returns>コードページ OS設定に従う 名前</returns>
    ''' <remarks>コードページ OS設定に従う 名前</remarks>
    Friend Property CodePageDefaultName() As String
        Get
            Return myCodePageDefaultName
        End Get
        Set(ByVal value As String)
            myCodePageDefaultName = value
        End Set
    End Property


    ''' <summary>コードページ 手動設定</summary>
    ''' <value>コードページ 手動設定</value>
    ''' <returns>コードページ 手動設定</returns>
    ''' <remarks>コードページ 手動設定</remarks>
    Friend Property CodePageManual() As Boolean
        Get
            Return myCodePageManual
        End Get
        Set(ByVal value As Boolean)
            myCodePageManual = value
        End Set
    End Property

    ''' <summary>コードページ 手動設定 コード</summary>
    ''' <value>コードページ 手動設定 コード</value>
    ''' <returns>コードページ 手動設定 コード</returns>
    ''' <remarks>コードページ 手動設定 コード</remarks>
    Friend Property CodePageManualCode() As Integer
        Get
            ' This starts at 0 and is stored without any range check. Its name starts as Nothing
            ' and is not kept in step with the code.
            Return myCodePageManualCode
        End Get
        Set(ByVal value As Integer)
            myCodePageManualCode = value
        End Set
    End Property

    ''' <summary>コードページ 手動設定 名前</summary>
    ''' <value>コードページ 手動設定 名前</value>
    ''' <returns>コードページ 手動設定 名前</returns>
    ''' <remarks>コードページ 手動設定 名前</remarks>
    Friend Property CodePageManualName() As String
        Get
            Return myCodePageManualName
        End Get
        Set(ByVal value As String)
            myCodePageManualName = value
        End Set
    End Property

#End Region

End Class
End Namespace
