' Runs a CConfirmAdminSequence behind a modal progress dialog and exposes its outcome. The
' constructor builds the sequence and gives it the device key information. The caller may then set
' Device and calls Execute, which blocks until the dialog closes. LoadResult, LastError,
' LastSdkError and DeviceManagementInfo are read straight from the sequence, so they reflect its
' state after the last Execute.
Imports DRADEVIO.bt.psa.v4.DataObjectV521
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.SdkLibV521.Gui
Imports DRADEVIO.bt.psa.v4.SdkLibV521.ComSequence

Namespace SdkLibV521.PublicInterface
    ' Summary:
    '     ユーザー情報取得コントローラ
    Public Class CConfirmAdminController

        Private m_DeviceManagementInfo As CDeviceManagementInfo
        Private m_LogFolderPath As String
        Private m_DataFolderPath As String
        Private m_ComExecutable As IComExecutable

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
        Public Sub New(ByVal _LogFolderPath As String, ByVal _DataFolderPath As String, _
                       ByVal _CryptoKey As String, _
                       ByVal _DeviceManagementInfo As CDeviceManagementInfo)
            Me.m_LogFolderPath = _LogFolderPath
            Me.m_DataFolderPath = _DataFolderPath
            ' m_DataFolderPath is assigned on the line above, so here it equals _DataFolderPath;
            ' swapping the two lines would pass Nothing.
            Me.m_ComExecutable = New CConfirmAdminSequence(_LogFolderPath, m_DataFolderPath, _CryptoKey)
            Me.m_ComExecutable.DeviceManagementInfo = _DeviceManagementInfo
        End Sub

        ' Summary:
        '     詳細情報取得を実行します
        Public Sub Execute()
            ' Using disposes the dialog even if ShowDialog throws; DoEvents lets pending window
            ' messages run before the modal loop starts, and the dialog opens without an explicit
            ' owner.
            Using loadProg As FCommonProgress = New FCommonProgress()
                loadProg.ComExecutable = Me.m_ComExecutable
                System.Windows.Forms.Application.DoEvents()
                loadProg.ShowDialog()
            End Using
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
                ' Numeric value of the same enum that LastError returns.
                Return CType(Me.m_ComExecutable.LastErrorInfo, Integer)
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
                ' Get and Set go straight to the sequence, so the device set here is the one the
                ' sequence holds when Execute runs.
                Return Me.m_ComExecutable.Device
            End Get
            Set(ByVal value As CDevice)
                Me.m_ComExecutable.Device = value
            End Set
        End Property

    End Class
End Namespace
