' Holds settings shared by the whole import dialog: the parent form, the message box title, the
' help file path, a country flag and a reading-kana display flag. Copy creates a new object with
' all five values. SetV3DataObject takes values from a v2 request's CommonSetting, but copies only
' four of them and leaves IsYOMIKANA as it was.
Namespace Data.Info.Parameter
    Public Class CCommonSetting

#Region "内部変数"

        ''' <summary>
        ''' Refers to a form owned by the caller; this class stores the reference but neither
        ''' creates nor disposes the form.
        ''' </summary>
        Private myParentForm As System.Windows.Forms.Form
        Private myMessageBoxTitle As String
        Private myHelpPath As String
        ''' <summary>
        ''' IsJapan and IsYOMIKANA start False until set.
        ''' </summary>
        Private myIsJapan As Boolean
        Private myIsYOMIKANA As Boolean

#End Region

#Region "公開プロパティ"

        ''' <summary>
        ''' 呼び出し元のフォームを設定（アプリケーションとの連携）
        ''' </summary>
        ''' <remarks></remarks>
        Public Property ParentForm() As System.Windows.Forms.Form
            Get
                Return myParentForm
            End Get
            Set(ByVal Value As System.Windows.Forms.Form)
                myParentForm = Value
            End Set
        End Property

        ''' <summary>
        ''' メッセージボックスのタイトルを設定
        ''' </summary>
        ''' <remarks></remarks>
        Public Property MessageBoxTitle() As String
            Get
                Return myMessageBoxTitle
            End Get
            Set(ByVal value As String)
                myMessageBoxTitle = value
            End Set
        End Property

        ''' <summary>
        ''' ヘルプファイルのパスを設定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property HelpPath() As String
            Get
                Return myHelpPath
            End Get
            Set(ByVal value As String)
                myHelpPath = value
            End Set
        End Property

        ''' <summary>
        ''' 国選択
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property IsJapan() As Boolean
            Get
                Return myIsJapan
            End Get
            Set(ByVal value As Boolean)
                myIsJapan = value
            End Set
        End Property


        ''' <summary>
        ''' 読み仮名表記
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property IsYOMIKANA() As Boolean
            Get
                Return myIsYOMIKANA
            End Get
            Set(ByVal value As Boolean)
                myIsYOMIKANA = value
            End Set
        End Property

#End Region

#Region "内部プロパティコピー"
        ''' <summary>
        ''' CCommonSettingオブジェクトのコピーを返す
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Friend Function Copy() As CCommonSetting

            Dim c As New CCommonSetting

            With c
                ' The form is not duplicated: the original and the copy point to the same Form
                ' object. Sharing the two strings is harmless because strings are immutable.
                .ParentForm = ParentForm
                .MessageBoxTitle = MessageBoxTitle
                .HelpPath = HelpPath
                .IsJapan = IsJapan
                .IsYOMIKANA = IsYOMIKANA
            End With

            Return c

        End Function

#End Region

        ''*****************************************************************************
        '''' <summary>
        '''' V3用DataObjectの設定(追加用)
        '''' </summary>
        '''' <param name="objRequest"></param>
        '''' <remarks></remarks>
        ''*****************************************************************************
        Friend Sub SetV3DataObject(ByVal objRequest As DRADEVIO.bt.psa.v2.Library.FileImportLib.Data.CRequest)

            ' Reads objRequest.CommonSetting; objRequest and that member must both be non-Nothing.
            Dim data As DRADEVIO.bt.psa.v2.Library.FileImportLib.Data.Info.Parameter.CCommonSetting = _
                objRequest.CommonSetting

            ' ParentForm takes over the same reference as the v2 setting, so both settings refer
            ' to one form.
            Me.ParentForm = data.ParentForm
            Me.MessageBoxTitle = data.MessageBoxTitle
            Me.HelpPath = data.HelpPath
            ' IsYOMIKANA is not assigned here, so it keeps its current value, which is False on a
            ' fresh object.
            Me.IsJapan = data.IsJapan

            data = Nothing

        End Sub


    End Class
End Namespace
