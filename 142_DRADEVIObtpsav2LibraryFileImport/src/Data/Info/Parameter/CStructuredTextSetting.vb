' Stores the options for a structured text data file as plain mutable fields: an edit flag, a
' terminator setting, two item selections, the password options and two fixed destination codes.
' The password options are a checkbox flag, a pair of flags choosing between a combo value and
' typed text, and a string for each source. Setters store what they receive without checks.
' Keeping the two choice flags mutually exclusive, and reading only the selected password string,
' is left to whoever fills and reads this object. A fresh instance starts with the password off,
' the combo choice on and the terminator at "12".
Namespace Data.Info.Parameter

''' <summary>
''' 構造化テキストデータファイル設定クラス
''' </summary>
''' <remarks>構造化テキストデータファイル設定データを保存する</remarks>
Friend Class CStructuredTextSetting

    '設定状態
    Private myEdit As Boolean

    '終端文字一般設定
    Private myTxtDelimiter As String = "12"

    ' アイテム1
    Private myCmbItem011 As String
    ' アイテム1-2
    Private myCmbItem012 As String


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

#Region "プロパティ"

    ''' <summary>設定状態</summary>
    ''' <value>設定状態</value>
    ''' <returns>設定状態</returns>
    ''' <remarks>設定状態</remarks>
    Friend Property Edit() As Boolean
        Get
            ' False on a fresh instance until a caller sets it.
            Return myEdit
        End Get
        Set(ByVal value As Boolean)
            myEdit = value
        End Set
    End Property

    ''' <summary>終端文字一般設定</summary>
    ''' <value>終端文字一般設定</value>
    ''' <returns>終端文字一般設定</returns>
    ''' <remarks>終端文字一般設定</remarks>
    Friend Property TxtDelimiter() As String
        Get
            ' Starts as the string "12", not Nothing; it is kept as text and never parsed here, so
            ' any meaning comes from the code that reads it.
            Return myTxtDelimiter
        End Get
        Set(ByVal value As String)
            myTxtDelimiter = value
        End Set
    End Property

    ''' <summary>アイテム1</summary>
    ''' <value>アイテム1設定値</value>
    ''' <returns>アイテム1設定値</returns>
    ''' <remarks>アイテム1設定値</remarks>
    Friend Property CmbItem011() As String
        Get
            ' Nothing until set, like every string here except the terminator, so readers must
            ' allow for that.
            Return myCmbItem011
        End Get
        Set(ByVal value As String)
            myCmbItem011 = value
        End Set
    End Property

    ''' <summary>アイテム1-2</summary>
    ''' <value>アイテム1-2</value>
    ''' <returns>アイテム1-2</returns>
    ''' <remarks>アイテム1-2</remarks>
    Friend Property CmbItem012() As String
        Get
            Return myCmbItem012
        End Get
        Set(ByVal value As String)
            myCmbItem012 = value
        End Set
    End Property

    ''' <summary>パスワード設定の有効</summary>
    ''' <value>パスワード設定の有効</value>
    ''' <returns>パスワード設定の有効</returns>
    ''' <remarks>パスワード設定の有効</remarks>
    Friend Property ChkPassword() As Boolean
        Get
            ' False by default, so a new instance reports password protection off even if a
            ' password string is filled in later.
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
            ' True by default while RdoPasswordTextBox defaults to False, so a new instance
            ' reports the combo source as selected; setting one flag does not clear the other.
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
            ' Setting True here leaves RdoPasswordComboBox unchanged, so a caller switching the
            ' source must set both flags.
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
#End Region

End Class
End Namespace
