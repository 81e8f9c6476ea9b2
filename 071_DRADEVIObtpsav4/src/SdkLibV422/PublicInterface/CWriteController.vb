' Wraps a CDetailInfoWriteSequence, which receives the device to write, the crypto key and two box
' options at construction. Execute shows the shared progress dialog over the given parent and
' discards any exception, then disposes the dialog and forces a garbage collection. Results, error
' codes, the OpenAPI error detail and the device are all read through the sequence afterwards.
Imports DRADEVIO.bt.psa.v4.DataObjectV422
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.SdkLibV422.ComSequence
Imports DRADEVIO.bt.psa.v4.SdkLibV422.PublicInterface
Imports System.Windows.Forms
Imports DRADEVIO.bt.psa.v4.SdkLibV422.Gui
Imports DRADEVIO.bt.psa.v4.SdkLibV422.Logger

Namespace SdkLibV422.PublicInterface
#Region " CWriteController "

    ''' <summary>
    ''' CWriteController Controller用クラス
    ''' </summary>
    ''' <remarks>VEが保持するデバイス設定情報(CDevice)をSDK機器へ設定するための機能の窓口クラスです</remarks>
    Public Class CWriteController
        Private m_DeviceManagementInfo As CDeviceManagementInfo

        Private m_LogFolderPath As String

        Private m_DataFolderPath As String

#Region " ■□ フィールド ■□ "

        ' SDKライブラリ実行用オブジェクト
        Private m_ComExecutable As IComExecutable
        Private m_Parent As Form

#End Region

#Region " ■□ メソッド ■□ "

        ''' <summary>
        ''' The target device goes into the sequence's constructor, and the device management info
        ''' is assigned afterwards through the interface. The two box flags are forwarded untouched.
        ''' </summary>
        Public Sub New(ByVal _LogFolderPath As String, ByVal _DataFolderPath As String, ByVal _CryptoKey As String, ByVal _TargetDevice As CDevice, ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal _CreateUserBoxAuto As Boolean, _
                       ByVal _BoxNameToUserName As Boolean, _
                       ByVal _Parent As Form)
            MyBase.New()
            ' 起動時引数からフォルダパスをIFへ供給
            m_LogFolderPath = _LogFolderPath
            m_DataFolderPath = _DataFolderPath
            ' 実行モジュールのセットアップ
            m_ComExecutable = New CDetailInfoWriteSequence(_TargetDevice, _LogFolderPath, m_DataFolderPath, _CryptoKey, _CreateUserBoxAuto, _BoxNameToUserName)
            ' 共通インターフェースを設定(SDK情報操作の窓口)
            m_ComExecutable.DeviceManagementInfo = _DeviceManagementInfo
            m_Parent = _Parent
        End Sub

        ''' <summary>
        ''' 一部SDK設定をおこなうための書込シーケンスを実行します
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub Execute()
            ' 進捗状況表示フォーム作成
            Dim fProgress As New FCommonProgress
            ' EnableCancel is not set here, unlike in CLoadController.
            Try
                ' 実行モジュールを設定
                fProgress.ComExecutable = m_ComExecutable

                System.Windows.Forms.Application.DoEvents()

                ' 処理を継続するための進捗状況表示フォームを呼び出しシーケンスは待機
                fProgress.ShowDialog(m_Parent)

            Catch ex As Exception
            Finally
                ' The empty Catch drops any exception from attaching the sequence or from the
                ' dialog, so the outcome is visible only through LoadResult and the error
                ' properties. The dialog is disposed in every case.
                If fProgress IsNot Nothing Then
                    fProgress.Dispose()
                End If
                fProgress = Nothing
                ' Forces a full garbage collection after disposal, as CLoadController does.
                GC.Collect()
            End Try

        End Sub

        ''' <summary>
        ''' SDKプラグインシーケンスに渡す共通引数として、デバイス情報を読込・取得します
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property DeviceManagementInfo() As CDeviceManagementInfo
            Get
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
                ' Reports the write sequence's ExecuteResult.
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
                ' Returns the same value as LastError, converted to Integer.
                Return m_ComExecutable.LastErrorInfo
            End Get
        End Property

        ''' <summary>
        ''' シーケンス内で発生したOpenAPIエラー
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property LastOpenApiError() As String
            Get
                ' Detail text recorded by the write sequence, forwarded as is.
                Return m_ComExecutable.LastOpenAPIErrorDetail
            End Get
        End Property

        ''' <summary>
        ''' 機器情報読込シーケンスに渡す共通引数として、デバイス情報を渡します
        ''' </summary>
        ''' <value></value>
        ''' <remarks></remarks>
        Public Property Device() As CDevice
            Set(ByVal _value As CDevice)
                ' Forwards to the sequence's Device property. The _TargetDevice argument went in
                ' through the sequence constructor, not through this property.
                m_ComExecutable.Device = _value

            End Set
            Get
                Return m_ComExecutable.Device
            End Get
        End Property

#End Region

    End Class

#End Region

End Namespace ' DRADEVIO.bt.psa.v4.SdkLibV422.PublicInterface
