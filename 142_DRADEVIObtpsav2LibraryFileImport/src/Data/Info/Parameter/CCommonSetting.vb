Imports DRADEVIO.bt.psa.v2.Library.FileImportLib.Data
Imports System.Windows.Forms

Namespace Data.Info.Parameter

    '''---------------------------------------------------------------------------------------------''' 
    '''<summary>
    ''' 共通設定クラス
    ''' </summary>
    '''--------------------------------------------------------------------------------------------''' 
    Public Class CCommonSetting

        ''' <summary>親となるフォームを設定・取得します。</summary>
        ''' <value>親となるフォーム</value>
        Private myParentForm As Form

        ''' <summary>エラー表示で使う共通メッセージタイトルを設定・取得します。</summary>
        ''' <value>エラー表示で使う共通メッセージタイトル</value>
        Private myMessageBoxTitle As String

        ''' <summary>
        ''' <p>
        ''' ヘルプファイルのパスを設定・取得します。
        ''' </p> 
        ''' <PRE>
        ''' デフォルト、nullの場合は、
        ''' Windows(GetSystemDirectory)階下の
        ''' common\Help\jpn\file_import_utility_J.chm 
        ''' を指すものとする
        ''' </PRE>
        ''' </summary>
        ''' <value>ヘルプファイルのパス</value>
        Private myHelpPath As String

        ''' <summary>日本仕様かどうかを設定・取得します。</summary>
        ''' <value>日本仕様ならTrue</value>
        Private myIsJapan As Boolean


#Region "プロパティ"

        ''' <summary>親となるフォームを設定・取得します。</summary>
        ''' <value>親となるフォーム</value>
        Public Property ParentForm() As Form
            Set(ByVal Value As Form)
                ' Only the reference is held. Copy passes the same Form instance on, never a new one.
                myParentForm = Value
            End Set
            Get
                Return myParentForm
            End Get
        End Property

        ''' <summary>エラー表示で使う共通メッセージタイトルを設定・取得します。</summary>
        ''' <value>エラー表示で使う共通メッセージタイトルを設定・取得します。</value>
        Public Property MessageBoxTitle() As String
            Set(ByVal Value As String)
                ' Nothing is accepted, and this class does not substitute a title.
                myMessageBoxTitle = Value
            End Set
            Get
                Return myMessageBoxTitle
            End Get
        End Property

        ''' <summary>
        ''' <p>
        ''' ヘルプファイルのパスを設定・取得します。
        ''' </p> 
        ''' <PRE>
        ''' デフォルト、nullの場合は、
        ''' Windows(GetSystemDirectory)階下の
        ''' common\Help\jpn\file_import_utility_J.chm 
        ''' を指すものとする
        ''' </PRE>
        ''' </summary>
        ''' <value>ヘルプファイルのパス</value>
        Public Property HelpPath() As String
            Set(ByVal Value As String)
                ' Stored as given, Nothing included; this class applies no default path itself.
                myHelpPath = Value
            End Set
            Get
                Return myHelpPath
            End Get
        End Property

        ''' <summary>
        ''' 日本仕様かどうかを
        ''' 日本仕様ならTrue をとる値を設定・取得します。
        ''' </summary>
        ''' <value>日本仕様ならTrue をとる</value>
        Public Property IsJapan() As Boolean
            Set(ByVal Value As Boolean)
                ' False by default on a new instance.
                myIsJapan = Value
            End Set
            Get
                Return myIsJapan
            End Get
        End Property

#End Region

#Region "内部専用メソッド"

        ''' <summary>
        ''' 自クラスの値を返す
        ''' </summary>
        ''' <returns>自クラスの値</returns>
        Friend Function Copy() As CCommonSetting
            ' This creates a new settings object, but ParentForm still points to the same Form.
            ' The strings are immutable, so sharing them is equivalent to copying.
            Dim myCommonSetting As New CCommonSetting

            With myCommonSetting
                .ParentForm = Me.ParentForm
                .MessageBoxTitle = Me.MessageBoxTitle
                .HelpPath = Me.HelpPath
                .IsJapan = Me.IsJapan
            End With

            Return myCommonSetting
        End Function


#End Region

    End Class

End Namespace
