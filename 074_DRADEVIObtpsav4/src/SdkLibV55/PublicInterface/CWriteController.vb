' Runs a CDetailInfoWriteSequence behind the shared progress dialog and exposes the outcome. The
' constructor gives the sequence the target device, folder paths, crypto key and the two user-box
' flags, then the device-management info, and keeps the parent form. Execute shows FCommonProgress
' modally owned by that parent. It drops any exception raised meanwhile, and always disposes the
' form and forces a garbage collection. Success and errors are read afterwards through properties
' that forward to the sequence.
Imports DRADEVIO.bt.psa.v4.SdkLibV55.ComSequence
Imports DRADEVIO.bt.psa.v4.SdkLibV55.Gui
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Namespace SdkLibV55.PublicInterface
    Public Class CWriteController

        'コンストラクタに要求される設定(パスとPC変換キー)をパラメータとして保持
        Private m_DeviceManagementInfo As CDeviceManagementInfo
        Private m_LogFolderPath As String
        Private m_DataFolderPath As String

        ''' <summary>
        ''' Set once in the constructor; every public property reads from or writes to this object.
        ''' </summary>
        Private m_ComExecutable As IComExecutable

        ' 2015.07.22
        Private m_Parent As System.Windows.Forms.Form

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <param name="_LogFolderPath"></param>
        ''' <param name="_DataFolderPath"></param>
        ''' <param name="_CryptoKey"></param>
        ''' <param name="_CreateUserBoxAuto">
        ''' ユーザーボックスを作成するか
        ''' CreateUserBoxAutoプロパティにString.EmptyかGUIDが設定されている場合、強制的に作成する
        ''' </param>
        ''' <param name="_BoxNameToUserName"></param>
        ''' <remarks>
        ''' 2011.02.22 管理画面からの呼び出し
        ''' </remarks>
        Public Sub New(ByVal _LogFolderPath As String, ByVal _DataFolderPath As String, ByVal _CryptoKey As String, _
                       ByVal _TargetDevice As DataObjectV55.CDevice, ByVal _DeviceManagementInfo As CDeviceManagementInfo, _
                       ByVal _CreateUserBoxAuto As Boolean, ByVal _BoxNameToUserName As Boolean, ByVal _Parent As System.Windows.Forms.Form)

            'パスをプロパティに格納。ftp処理クラスの生成時に使用する。
            m_LogFolderPath = _LogFolderPath
            m_DataFolderPath = _DataFolderPath

            ' The target device is given to the sequence at construction, so a caller need not
            ' assign Device before Execute unless it wants to replace it.
            m_ComExecutable = New CDetailInfoWriteSequence(_TargetDevice, _LogFolderPath, m_DataFolderPath, _CryptoKey, _CreateUserBoxAuto, _BoxNameToUserName)

            ' Assigned after the sequence exists, because it is stored on the sequence rather than
            ' on this controller.
            m_ComExecutable.DeviceManagementInfo = _DeviceManagementInfo

            ' 2015.07.22
            m_Parent = _Parent

        End Sub

        ''' <summary>
        ''' 情報書込処理を実行する
        ''' </summary>
        ''' <remarks>
        ''' 2011.02.22 管理画面からの呼び出し
        ''' </remarks>
        Public Sub Execute()
            'プログレスドレスフォームのインスタンスを生成
            'dispose対応
            Dim frmProgress As FCommonProgress = New FCommonProgress

            ' Exceptions from setup or ShowDialog are swallowed, so a failure reaches the caller
            ' only through LoadResult and the error properties. The dialog is owned by m_Parent
            ' with no fallback to the active form, unlike CLoadController.
            Try
                'フォームのプログレス表示を行う処理に処理実行クラスをセット
                frmProgress.ComExecutable = m_ComExecutable
                'ハングアップをしないようにメッセージ処理を行う
                Application.DoEvents()
                'プログレスフォームダイアログの開始
                '2015.07.22
                '2015.08.05 問い合わせボタンポップアップを画面中央に表示するため修正
                frmProgress.ShowDialog(m_Parent)
            Catch ex As Exception
                '処理なし
            Finally
                If Not frmProgress Is Nothing Then
                    'dispose化
                    frmProgress.Dispose()
                End If
                frmProgress = Nothing
                ' A full garbage collection is forced after every Execute, on both the success and
                ' the failure path.
                System.GC.Collect()
            End Try

        End Sub
        '<v1.0.1.0追加>機器設定情報プロパティ　※読み取り専用
        ''' <summary>
        ''' 機器設定情報プロパティを取得する(ReadOnly)
        ''' </summary>
        ''' <value></value>
        ''' <returns>機器設定情報</returns>
        ''' <remarks></remarks>
        ''' <history>
        ''' 2011.05.27 初版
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
        ''' 2011.05.27 初版
        ''' </history>
        Public ReadOnly Property LoadResult() As Boolean
            Get
                ' Reports the write sequence's ExecuteResult, so it is meaningful only after
                ' Execute.
                Return m_ComExecutable.ExecuteResult
            End Get

        End Property

        ''' <summary>
        ''' 発生した複数エラーのうち、最後に発生したエラーの値を取得する(ReadOnly)
        ''' </summary>
        ''' <value></value>
        ''' <returns>ESDKLIBERROR：最後に発生したエラーの種類</returns>
        ''' <remarks></remarks>
        ''' <history>
        ''' 2011.05.27 初版
        ''' </history>
        Public ReadOnly Property LastError() As CSdkSequence.ESDKLIBERROR
            Get
                ' The sequence's LastErrorInfo, typed as the library's error enum.
                Return m_ComExecutable.LastErrorInfo
            End Get

        End Property

        ''' <summary>
        ''' 発生した複数エラーのうち、最後に発生したエラーの値を取得する(ReadOnly)
        ''' </summary>
        ''' <value></value>
        ''' <returns>Integer：最後に発生したエラーの種類を数値キャストしたもの</returns>
        ''' <remarks></remarks>
        ''' <history>
        ''' 2011.05.27 初版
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
                ' Returns whichever device the sequence holds: the one given to the constructor,
                ' or one assigned later through this setter.
                Return m_ComExecutable.Device
            End Get
            Set(ByVal value As DataObjectV55.CDevice)
                m_ComExecutable.Device = value
            End Set
        End Property

    End Class

End Namespace
