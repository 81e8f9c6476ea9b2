' Runs a CDetailInfoLoadSequence behind a cancellable progress dialog and exposes its results. The
' constructor passes the folder paths, crypto key and the password, SSL and reload flags to the
' sequence and keeps the parent form. Execute shows FCommonProgress modally with that parent as
' owner, or the active form when none was given. Any exception from the dialog is caught and
' dropped, and the form is always disposed. Callers therefore learn the outcome only through
' LoadResult, LastError, LastSdkError and LastOpenApiError, which all forward to the sequence.
Imports DRADEVIO.bt.psa.v4.SdkLibV55.ComSequence
Imports DRADEVIO.bt.psa.v4.SdkLibV55.Gui
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement

Namespace SdkLibV55.PublicInterface
    Public Class CLoadController

        'コンストラクタに要求される設定(パスとPC変換キー)をパラメータとして保持
        Private m_DeviceManagementInfo As CDeviceManagementInfo
        Private m_LogFolderPath As String
        Private m_DataFolderPath As String
        ''' <summary>
        ''' Assigned once in the constructor to a CDetailInfoLoadSequence and never replaced, which
        ''' the cast in SysOID_Collection relies on.
        ''' </summary>
        Private m_ComExecutable As IComExecutable
        '2016/02/18 コンストラクタに親Formを格納する　パスワード要求時のフォーム親処理に利用
        Private m_Parent As System.Windows.Forms.Form

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <param name="_LogFolderPath"></param>
        ''' <param name="_DataFolderPath"></param>
        ''' <param name="_CryptoKey"></param>
        ''' <param name="_DeviceManagementInfo"></param>
        ''' <remarks>
        ''' 2011.02.22 管理画面からの呼び出し
        ''' </remarks>
        Public Sub New(ByVal _LogFolderPath As String, _
                       ByVal _DataFolderPath As String, _
                       ByVal _CryptoKey As String, _
                       ByVal _DeviceManagementInfo As CDeviceManagementInfo, _
                       ByVal _ParentForm As System.Windows.Forms.Form, _
                       ByVal _ConfirmPassword As Boolean, _
                       ByVal _ConfirmSsl As Boolean, _
                       ByVal _Reload As Boolean)
            'パスをプロパティに格納。
            m_LogFolderPath = _LogFolderPath
            ' The parent form is stored for Execute; it may be Nothing, which Execute handles with
            ' a fallback owner.
            m_DataFolderPath = _DataFolderPath
            '2016/02/18 002257への対応
            m_Parent = _ParentForm

            '処理実行クラスの生成
            m_ComExecutable = New CDetailInfoLoadSequence(_LogFolderPath, m_DataFolderPath, _CryptoKey, _ConfirmPassword, _ConfirmSsl, _Reload)
            '機器設定プロパティのセット
            m_ComExecutable.DeviceManagementInfo = _DeviceManagementInfo

        End Sub

        ''' <summary>
        ''' 情報取得処理を実行する
        ''' </summary>
        ''' <remarks>
        ''' 2011.02.22 管理画面からの呼び出し
        ''' </remarks>
        Public Sub Execute()
            'プログレスドレスフォームのインスタンスを生成
            'dispose対応
            Dim frmProgress As FCommonProgress = New FCommonProgress

            ' Any exception raised while setting up or showing the dialog is swallowed here, so a
            ' failure surfaces to callers only through LoadResult and the error properties.
            Try
                frmProgress.EnableCancel = True    ' 2013.02.18 機器設定情報取得処理もキャンセル可能に

                'フォームのプログレス表示を行う処理に処理実行クラスをセット
                frmProgress.ComExecutable = m_ComExecutable
                'ハングアップをしないようにメッセージ処理を行う
                Application.DoEvents()
                'プログレスフォームダイアログの開始
                ' 2013.11.15 SDKからビルド 管理画面のカレントを中央に表示するため変更 
                If m_Parent Is Nothing Then
                    ' With no stored parent, the currently active form becomes the owner;
                    ' Form.ActiveForm is Nothing when the application has no active form, and the
                    ' dialog then has no explicit owner.
                    frmProgress.ShowDialog(Form.ActiveForm)
                Else
                    frmProgress.ShowDialog(m_Parent)
                End If
            Catch ex As Exception
                '処理なし
            Finally
                ' The form was created before the Try and is never set to Nothing inside it, so
                ' this check always passes and Dispose runs on every path.
                If Not frmProgress Is Nothing Then
                    'dispose化
                    frmProgress.Dispose()
                End If
                frmProgress = Nothing
                ' A full garbage collection is forced after every Execute, whether or not the
                ' dialog succeeded.
                System.GC.Collect()
            End Try

        End Sub
        '<v1.0.1.0追加>機器設定情報プロパティ　※読み取り専用
        ''' <summary>
        ''' 機器設定情報を取得する(ReadOnly)
        ''' </summary>
        ''' <value></value>
        ''' <returns>機器設定情報</returns>
        ''' <remarks></remarks>
        ''' <history>
        ''' 2011.05.12 初版
        ''' </history>
        Public ReadOnly Property DeviceManagementInfo() As CDeviceManagementInfo
            Get
                Return m_ComExecutable.DeviceManagementInfo
            End Get

        End Property

        ''' <summary>
        ''' ロード実行結果を取得する(ReadOnly)
        ''' </summary>
        ''' <value></value>
        ''' <returns>Boolean：<br/>
        ''' ＜True＞：成功<br/>
        ''' ＜False＞：エラーマークがついている、もしくはエラーが発生している</returns>
        ''' <remarks></remarks>
        ''' <history>
        ''' 2011.05.26 初版
        ''' </history>
        Public ReadOnly Property LoadResult() As Boolean
            Get
                ' Valid only after Execute; it reports the sequence's ExecuteResult, including the
                ' outcome of a cancelled run.
                Return m_ComExecutable.ExecuteResult
            End Get

        End Property

        ''' <summary>
        ''' 発生した複数エラーのうち、最後に発生したエラーの種類を取得する(ReadOnly)
        ''' </summary>
        ''' <value></value>
        ''' <returns>ESDKLIBERROR：最後に発生したエラーの種類</returns>
        ''' <remarks></remarks>
        ''' <history>
        ''' 2011.05.26 初版
        ''' </history>
        Public ReadOnly Property LastError() As CSdkSequence.ESDKLIBERROR
            Get
                Return m_ComExecutable.LastErrorInfo
            End Get

        End Property

        ''' <summary>
        ''' 発生した複数エラーのうち、最後に発生したエラーの種類を取得する(ReadOnly)
        ''' </summary>
        ''' <value></value>
        ''' <returns>Integer：最後に発生したエラーの種類を数値キャストしたもの</returns>
        ''' <remarks></remarks>
        ''' <history>
        ''' 2011.05.26 初版
        ''' </history>
        Public ReadOnly Property LastSdkError() As Integer
            Get
                ' Same LastErrorInfo as LastError, returned as an Integer.
                Return m_ComExecutable.LastErrorInfo
            End Get

        End Property

        ''' <summary>
        ''' 発生したOpenAPIエラー内容の取得(ReadOnly)
        ''' </summary>
        ''' <value></value>
        ''' <returns>string</returns>
        ''' <remarks></remarks>
        Public ReadOnly Property LastOpenApiError() As String
            Get
                ' The sequence's OpenAPI error detail text, read after Execute.
                Return m_ComExecutable.LastOpenAPIErrorDetail
            End Get
        End Property

        ''' <summary>
        ''' 機能オブジェクトを取得・設定する
        ''' </summary>
        ''' <value>設定する機能オブジェクト(mfcGetFunctionInfoで取得したもの)</value>
        ''' <returns>現在設定されている機能オブジェクト</returns>
        ''' <remarks>3rd-PJ用</remarks>
        Public Property Device() As DataObjectV55.CDevice
            Get
                Return m_ComExecutable.Device
            End Get
            Set(ByVal value As DataObjectV55.CDevice)
                ' A Device assigned here is the object the sequence works on when Execute runs;
                ' the getter returns whatever the sequence holds afterwards.
                m_ComExecutable.Device = value
            End Set
        End Property
        '''<summary>
        '''フェイスダウンDePile対応 SYSOID
        '''</summary>
        '''<remarks></remarks>
        Public WriteOnly Property SysOID_Collection() As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CDeviceKeyCollection
            Set(ByVal value As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CDeviceKeyCollection)
                ' The cast cannot fail, because the constructor always creates a
                ' CDetailInfoLoadSequence; the collection is only stored on the sequence and has
                ' no getter here.
                DirectCast(m_ComExecutable, CDetailInfoLoadSequence).SysOID_Collection = value
            End Set
        End Property
    End Class

End Namespace
