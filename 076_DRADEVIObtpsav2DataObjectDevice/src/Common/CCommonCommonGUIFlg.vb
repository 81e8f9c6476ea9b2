' Holds five string flags and texts shared by device pages: whether the common GUI is used,
' whether the save dialog is shown, whether user settings apply, a title and a language. The
' constructor sets every field to the empty string. Copy transfers all five values to a new
' instance. Equals compares them one by one with ordinal String.Equals and returns False at the
' first mismatch. The flags are kept as text, so "true" and "True" are different values to Equals.
Option Strict On
Option Explicit On

Namespace Common
    ''' <summary>
    ''' 機器の全てのページ共通のデータエリアのクラス
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObject.Device.Common")> _
    Public Class CCommonCommonGUIFlg
#Region "インスタンス変数"
        ''' <summary>共通GUIを使用するかどうか?</summary>
        ''' <remarks></remarks>
        Private myUsingCommonGui As String
        ''' <summary>保存ボタンを押したら表示するダイアログ tureの場合表示, falseの場合表示しない</summary>
        ''' <remarks></remarks>
        Private myShowSaveCheck As String
        ''' <summary>ユーザーが設定した情報を使うかどうか?(true ユーザー false 標準)</summary>
        ''' <remarks></remarks>
        Private myUserChecked As String
        ''' <summary>タイトル</summary>
        ''' <remarks></remarks>
        Private myTitle As String
        ''' <summary>使用する言語</summary>
        ''' <remarks></remarks>
        Private myLanguage As String
#End Region 'インスタンス変数

#Region "プロパティ"
        ''' <summary>共通GUIを使用するかどうか?を取得する</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property UsingCommonGui() As String
            Get
                Return myUsingCommonGui
            End Get
            Set(ByVal Value As String)
                ' Values are stored as text without validation, so any string, including Nothing,
                ' is accepted.
                myUsingCommonGui = Value
            End Set
        End Property
        ''' <summary>保存ボタンを押したら表示するダイアログ tureの場合表示, falseの場合表示しない</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ShowSaveCheck() As String
            Get
                Return myShowSaveCheck
            End Get
            Set(ByVal Value As String)
                ' The dialog flag is kept as text such as "true" or "false"; nothing here converts
                ' or checks it.
                myShowSaveCheck = Value
            End Set
        End Property
        ''' <summary>ユーザーが設定した情報を使うかどうか?(true ユーザー false 標準)</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property UserChecked() As String
            Get
                Return myUserChecked
            End Get
            Set(ByVal Value As String)
                ' The user/standard choice is likewise held as text, and its meaning depends on
                ' how callers interpret the string.
                myUserChecked = Value
            End Set
        End Property
        ''' <summary>タイトル</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Title() As String
            Get
                Return myTitle
            End Get
            Set(ByVal Value As String)
                myTitle = Value
            End Set
        End Property
        ''' <summary>使用する言語</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Language() As String
            Get
                Return myLanguage
            End Get
            Set(ByVal Value As String)
                ' Language is stored verbatim, so Equals treats "ja" and "JA" as different
                ' languages.
                myLanguage = Value
            End Set
        End Property
#End Region 'プロパティ

#Region "コンストラクタ"
        ''' <summary>コンストラクタ</summary>
        ''' <remarks></remarks>
        Public Sub New()
            'データ初期化
            '共通GUIを使用するかどうか?をコピー
            myUsingCommonGui = ""
            '保存ボタンを押したら表示するダイアログ tureの場合表示, falseの場合表示しない
            myShowSaveCheck = ""
            'ユーザーが設定した情報を使うかどうか?(true ユーザー false 標準)をコピー
            myUserChecked = ""
            'タイトルをコピー
            myTitle = ""
            '使用する言語をコピー
            myLanguage = ""

        End Sub
#End Region 'コンストラクタ

#Region "メソッド"
        ''' <summary>指定したクラスのデータを自クラスにコピーする</summary>
        ''' <returns>CCommonCommonGUIFlg</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CCommonCommonGUIFlg
            'CCommonCommonGUIFlgの新規インスタンス生成
            Dim objNew As New CCommonCommonGUIFlg

            '新しいインスタンスに値をコピーする
            With objNew
                '共通GUIを使用するかどうか?をコピー
                .UsingCommonGui = UsingCommonGui
                '保存ボタンを押したら表示するダイアログ tureの場合表示, falseの場合表示しない
                .ShowSaveCheck = ShowSaveCheck
                'ユーザーが設定した情報を使うかどうか?(true ユーザー false 標準)をコピー
                .UserChecked = UserChecked
                'タイトルをコピー
                .Title = Title
                '使用する言語をコピー
                .Language = Language
            End With

            'クローンを返す
            Return objNew
        End Function
        ''' <summary>指定したクラスのデータと自クラスのデータを比較し、等しければTrueを返す</summary>
        ''' <returns>True=等しい/False=異なる</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CCommonCommonGUIFlg) As Boolean
            ' This overloads Object.Equals and applies only to a CCommonCommonGUIFlg-typed
            ' argument; objInfo must not be Nothing.
            Dim objTarget As CCommonCommonGUIFlg

            objTarget = objInfo
            '共通GUIを使用するかどうか?が不一致の場合False
            If (Not UsingCommonGui.Equals(objTarget.UsingCommonGui)) Then
                Return False
            End If
            '保存ボタンを押したら表示するダイアログ tureの場合表示, falseの場合表示しないが不一致の場合False
            If (Not ShowSaveCheck.Equals(objTarget.ShowSaveCheck)) Then
                Return False
            End If
            'ユーザーが設定した情報を使うかどうか?(true ユーザー false 標準)が不一致の場合False
            If (Not UserChecked.Equals(objTarget.UserChecked)) Then
                Return False
            End If
            'タイトルが不一致の場合False
            If (Not Title.Equals(objTarget.Title)) Then
                Return False
            End If
            '使用する言語が不一致の場合False
            If (Not Language.Equals(objTarget.Language)) Then
                ' The language is the last field checked, so it is compared only if the other four
                ' fields matched.
                Return False
            End If

            ' Reached only when all five strings matched exactly.
            Return True
        End Function

#End Region

    End Class
End Namespace
