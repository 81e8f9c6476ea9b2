' Runs a CDetailInfoLoadSequence behind a cancellable modal progress dialog and exposes the
' sequence's outcome. The constructor passes the folders, the crypto key and the password, SSL and
' reload flags to the sequence, and hands it the device key information. The caller can then set
' Device and SysOID_Collection before calling Execute, which blocks until the dialog closes.
' Execute swallows any exception, so success is known only through LoadResult, LastError,
' LastSdkError and LastOpenApiError, all read from the sequence.
Imports DRADEVIO.bt.psa.v4.DataObjectV521
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.SdkLibV521.ComSequence
Imports DRADEVIO.bt.psa.v4.SdkLibV521.Gui
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine

Namespace SdkLibV521.PublicInterface
    ' Summary:
    '     詳細情報取得コントローラ
    Public Class CLoadController

        Private m_DeviceManagementInfo As CDeviceManagementInfo
        Private m_LogFolderPath As String
        Private m_DataFolderPath As String
        Private m_ComExecutable As IComExecutable

        '2011/12/01 Sセキュリティ機能対応 ↓----------------------------------
        Private m_Parent As System.Windows.Forms.Form
        '2011/12/01 Sセキュリティ機能対応 ↑----------------------------------

        ' Summary:
        '     コンストラクタ
        '
        ' Parameters:
        '   _LogFolderPath:
        '      ログフォルダパス
        '
        '   _CryptoKey:
        '      暗号化キー
        '
        '   _DeviceManagementInfo:
        '      デバイスキー情報
        '
        '   _ConfirmPassword:
        '      パスワード情報確認有無
        '
        '   _ConfimSsl:
        '     SSL情報取得有無 
        ' '2011/12/01 Sセキュリティ機能対応 ↓----------------------------------
        Public Sub New(ByVal _LogFolderPath As String, ByVal _DataFolderPath As String, _
                       ByVal _CryptoKey As String, _
                       ByVal _DeviceManagementInfo As CDeviceManagementInfo, _
                       ByVal _ParentForm As System.Windows.Forms.Form, _
                       ByVal _ConfirmPassword As Boolean, ByVal _ConfirmSsl As Boolean, ByVal _Reload As Boolean)
            '2011/12/01 Sセキュリティ機能対応 ↑----------------------------------
            Me.m_LogFolderPath = _LogFolderPath
            Me.m_DataFolderPath = _DataFolderPath
            '2011/12/01 Sセキュリティ機能対応 ↓----------------------------------
            Me.m_Parent = _ParentForm
            '2011/12/01 Sセキュリティ機能対応 ↑----------------------------------
            Me.m_ComExecutable = New CDetailInfoLoadSequence(_LogFolderPath, m_DataFolderPath, _CryptoKey, _ConfirmPassword, _ConfirmSsl, _Reload)
            Me.m_ComExecutable.DeviceManagementInfo = _DeviceManagementInfo

        End Sub

        ' Summary:
        '     詳細情報取得を実行します
        Public Sub Execute()
            Dim loadProg As FCommonProgress = New FCommonProgress()

            Try
                ' Cancel is enabled here; the other controllers shown leave it at the dialog's
                ' default.
                loadProg.EnableCancel = True

                loadProg.ComExecutable = Me.m_ComExecutable

                System.Windows.Forms.Application.DoEvents()

                '2011/12/01 Sセキュリティ機能対応 ↓----------------------------------
                If m_Parent Is Nothing Then
                    ' Form.ActiveForm is Nothing when no form of the application is active, and
                    ' then the dialog has no owner.
                    loadProg.ShowDialog(Form.ActiveForm)
                Else
                    loadProg.ShowDialog(Me.m_Parent)
                End If
                '2011/12/01 Sセキュリティ機能対応 ↑----------------------------------
            Catch ex As Exception
            Finally
                ' Runs whether or not ShowDialog threw; the empty Catch above means the caller
                ' never sees the exception.
                If Not loadProg Is Nothing Then
                    loadProg.Dispose()
                End If
                loadProg = Nothing
                ' Forces a full garbage collection after every Execute, which blocks the calling
                ' thread until it completes.
                System.GC.Collect()
            End Try
        End Sub

        ' Summary:
        '     デバイスキー情報を取得します
        Public ReadOnly Property DeviceManagementInfo() As CDeviceManagementInfo
            Get
                Return Me.m_ComExecutable.DeviceManagementInfo
            End Get
        End Property

        ' Summary:
        '     詳細情報取得結果を取得します
        Public ReadOnly Property LoadResult() As Boolean
            Get
                Return Me.m_ComExecutable.ExecuteResult
            End Get
        End Property

        ' Summary:
        '     SDK ライブラリのエラーコードを取得します
        Public ReadOnly Property LastError() As DRADEVIO.bt.psa.v4.SdkLibV521.ComSequence.CSdkSequence.ESDKLIBERROR
            Get
                Return Me.m_ComExecutable.LastErrorInfo
            End Get
        End Property

        ' Summary:
        '     SDK ライブラリのエラーコードを取得します
        Public ReadOnly Property LastSdkError() As Integer
            Get
                Return CType(Me.m_ComExecutable.LastErrorInfo, Integer)
            End Get
        End Property

        ''' <summary>
        ''' OpenApi通信エラー内容を格納したプロパティを取得する
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' <history> 2013/06/04　OpenApi通信エラーキャッチ実装
        ''' </history>
        Public ReadOnly Property LastOpenApiError() As String
            Get
                Return Me.m_ComExecutable.LastOpenAPIErrorDetail
            End Get
        End Property

        ' Summary:
        '     デバイス情報を設定します
        '
        ' Parameters:
        '   value:
        '     デバイス情報
        Public Property Device() As CDevice
            Get
                Return Me.m_ComExecutable.Device
            End Get
            Set(ByVal value As CDevice)
                Me.m_ComExecutable.Device = value
            End Set
        End Property

        '2012/07/09 独自SSL対応 ↓----------------------------------
        ''' <summary>
        ''' Printsystem個別対応OpenAPIのあるシステムオブジェクトID
        ''' </summary>
        ''' <value>システムコンポーネントID</value>
        ''' <remarks></remarks>
        ''' <history>2012/06/21 独自SSL対応
        ''' </history>
        Public WriteOnly Property SysOID_Collection() As CDeviceKeyCollection
            Set(ByVal value As CDeviceKeyCollection)
                ' The cast always succeeds, because the constructor only ever assigns a
                ' CDetailInfoLoadSequence.
                DirectCast(Me.m_ComExecutable, CDetailInfoLoadSequence).SysOID_Collection = value
            End Set
        End Property
        '2012/07/09 独自SSL対応 ↑----------------------------------


    End Class
End Namespace
