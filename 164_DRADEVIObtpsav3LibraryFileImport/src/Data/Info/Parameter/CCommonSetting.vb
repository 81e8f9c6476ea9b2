Imports System.Windows.Forms

Namespace Data.Info.Parameter

    ''' -----------------------------------------------------------------------------
    ''' Project	 : Common_Import_DLL
    ''' Class	 : CCommonSetting
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''   共通設定
    ''' </summary>
    ''' <remarks>
    '''    共通設定内容クラス
    ''' </remarks>
    ''' <history>
    ''' 	2005/6/30	Created
    ''' </history>
    ''' -----------------------------------------------------------------------------
    Public Class CCommonSetting

        ''' <summary>
        ''' 親フォーム - メンバー変数
        ''' </summary>
        ''' <remarks></remarks>
        Private myParentForm As Form

        ''' <summary>
        ''' メッセージの表示名 - メンバー変数
        ''' </summary>
        ''' <remarks></remarks>
        Private myMessageBoxTitle As String

        ''' <summary>
        '''  ヘルプファイルのパス - メンバー変数
        ''' </summary>
        ''' <remarks></remarks>
        Private myHelpPath As String

        ''' <summary>
        '''    地域設定 - メンバー変数
        ''' </summary>
        ''' <remarks></remarks>
        Private myIsJapan As Boolean

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        '''   親フォーム - プロパティ
        ''' </summary>
        ''' <remarks></remarks>
        ''' <history>
        ''' 	2005/6/30	Created
        ''' </history>
        ''' <value></value>
        ''' <returns></returns>
        Public Property ParentForm() As Form
            Get
                ' Form is a reference type, so this returns the same form object that was stored.
                Return myParentForm
            End Get
            Set(ByVal Value As Form)
                Me.myParentForm = Value
            End Set
        End Property

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        '''   メッセージの表示名 - プロパティ
        ''' </summary>
        ''' <remarks></remarks>
        ''' <history>
        ''' 	2005/8/5	Created
        ''' </history>
        ''' <value></value>
        ''' <returns></returns>
        Public Property MessageBoxTitle() As String
            Get
                Return Me.myMessageBoxTitle
            End Get
            Set(ByVal Value As String)
                Me.myMessageBoxTitle = Value
            End Set
        End Property

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        '''   ヘルプファイルのパス - プロパティ
        ''' </summary>
        ''' <remarks></remarks>
        ''' <history>
        ''' 	2005/8/5	Created
        ''' </history>
        ''' <value></value>
        ''' <returns></returns>
        Public Property HelpPath() As String
            Get
                Return Me.myHelpPath
            End Get
            Set(ByVal Value As String)
                Me.myHelpPath = Value
            End Set
        End Property

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        '''   地域設定 - プロパティ
        ''' </summary>
        ''' <remarks></remarks>
        ''' <history>
        ''' 	2005/8/17	Created
        ''' </history>
        ''' <value></value>
        ''' <returns></returns>
        Public Property IsJapan() As Boolean
            Get
                ' False until set.
                Return Me.myIsJapan
            End Get
            Set(ByVal Value As Boolean)
                Me.myIsJapan = Value
            End Set
        End Property

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' インスタンス作成
        ''' </summary>
        ''' <remarks></remarks>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' <history>
        ''' 　　2/12/2014	Created
        ''' </history>
        ''' <returns></returns>
        Friend Function Copy() As CCommonSetting
            ' A shallow copy: the new setting points at the same parent form. The strings are
            ' immutable, so sharing them needs no copy.
            Copy = New CCommonSetting
            With Copy
                ' The form itself is not duplicated, so closing or disposing it affects both
                ' settings.
                .ParentForm = Me.ParentForm
                .MessageBoxTitle = Me.MessageBoxTitle
                .HelpPath = Me.HelpPath
                .IsJapan = Me.IsJapan
            End With
        End Function

        '機能別追加 UserID連携 2015/01/09 START

        ''' <summary>
        ''' V2データオブジェクト設定処理
        ''' </summary>
        ''' <param name="objRequest">リクエスト情報クラス</param>
        ''' <remarks></remarks>
        Friend Sub SetV3DataObject(ByVal objRequest As v2.Library.FileImportLib.Data.CRequest)
            '2017/08/01 ADD START タイマー処理対応
            With objRequest.CommonSetting
                ' Takes the v2 request's form and strings by reference, so both libraries then
                ' refer to the same parent form. objRequest.CommonSetting must not be Nothing.
                Me.ParentForm = .ParentForm
                Me.MessageBoxTitle = .MessageBoxTitle
                Me.HelpPath = .HelpPath
                Me.IsJapan = .IsJapan
            End With
            '2017/08/01 ADD END タイマー処理対応


        End Sub
        '機能別追加 UserID連携 2015/01/09 END

    End Class

End Namespace
