' Wraps a CConfirmAdminSequence behind a small controller. The constructor builds the sequence
' from the folder paths and crypto key and hands it the device management info. Execute runs it by
' showing FCommonProgress as a modal dialog that holds the sequence. The properties then forward
' to the sequence for the result, the error code and the device. The controller keeps no results
' of its own, so every read reflects the sequence's state at the moment of the read.
Imports DRADEVIO.bt.psa.v4.DataObjectV422
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.SdkLibV422.ComSequence
Imports DRADEVIO.bt.psa.v4.SdkLibV422.PublicInterface
Imports System.Windows.Forms
Imports DRADEVIO.bt.psa.v4.SdkLibV422.Gui
Imports DRADEVIO.bt.psa.v4.SdkLibV422.Logger

Namespace SdkLibV422.PublicInterface

#Region " CConfirmAdminController "

    ''' <summary>
    ''' CConfirmAdminController Controller用クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CConfirmAdminController

        Private m_DeviceManagementInfo As CDeviceManagementInfo

        Private m_LogFolderPath As String

        Private m_DataFolderPath As String

        ' SDKライブラリ実行用オブジェクト
        Private m_ComExecutable As IComExecutable

        ''' <summary>
        ''' The sequence is created and configured here, so Device can be assigned and the
        ''' properties read even before Execute is called.
        ''' </summary>
        Public Sub New(ByVal _LogFolderPath As String, ByVal _DataFolderPath As String, ByVal _CryptoKey As String, ByVal _DeviceManagementInfo As CDeviceManagementInfo)
            MyBase.new()
            ' 起動時引数からフォルダパスをIFへ供給
            m_LogFolderPath = _LogFolderPath
            m_DataFolderPath = _DataFolderPath
            ' 実行モジュールのセットアップ
            m_ComExecutable = New CConfirmAdminSequence(_LogFolderPath, m_DataFolderPath, _CryptoKey)
            ' 共通インターフェースを設定
            m_ComExecutable.DeviceManagementInfo = _DeviceManagementInfo

        End Sub

        ''' <summary>
        ''' 管理者確認処理実行シーケンス
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub Execute()
            ' 進捗状況表示フォーム作成
            Using fProgress As New FCommonProgress()
            ' 実行モジュールを設定
            fProgress.ComExecutable = m_ComExecutable
            ' Lets pending window messages be handled before the modal dialog blocks this thread.
            ' ShowDialog is called with no owner and returns only when the progress form closes,
            ' after which Using disposes it.
            System.Windows.Forms.Application.DoEvents()
            ' 処理を継続するための進捗状況表示フォームを呼び出しシーケンスは待機
            fProgress.ShowDialog()
            End Using

        End Sub

        ''' <summary>
        ''' SDKプラグインシーケンスに渡す共通引数として、デバイス情報を読込・取得します
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property DeviceManagementInfo() As CDeviceManagementInfo
            Get
                ' Read straight from the sequence, so after Execute it shows whatever the sequence
                ' left there.
                Return m_ComExecutable.DeviceManagementInfo
            End Get
        End Property

        ''' <summary>
        ''' 機器情報の読込処理結果(True:成功/False:失敗)
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property LoadResult() As Boolean
            Get
                Return m_ComExecutable.ExecuteResult
            End Get
        End Property

        ''' <summary>
        ''' SDKライブラリのエラーコード
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property LastError() As CSdkSequence.ESDKLIBERROR
            Get
                Return m_ComExecutable.LastErrorInfo
            End Get
        End Property

        ''' <summary>
        ''' SDKライブラリのエラーコード
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property LastSdkError() As Integer
            Get
                ' Returns the same LastErrorInfo value that LastError returns, converted to
                ' Integer for callers that want the numeric code.
                Return m_ComExecutable.LastErrorInfo
            End Get
        End Property

        ''' <summary>
        ''' 機器情報読込シーケンスに渡す共通引数として、デバイス情報を渡します
        ''' </summary>
        ''' <value></value>
        ''' <remarks></remarks>
        Public Property Device() As CDevice
            Set(ByVal _value As CDevice)
                ' Passed straight to the sequence; the controller holds no device of its own.
                m_ComExecutable.Device = _value

            End Set
            Get
                Return m_ComExecutable.Device
            End Get
        End Property

    End Class

#End Region

End Namespace ' DRADEVIO.bt.psa.v4.SdkLibV422.PublicInterface
