' Drives a CDateTimeSetSequence through the shared progress dialog. The constructor gives the
' sequence the folder paths, the local-PC flag, the device management info and a new CDevice.
' DateTimeSetting writes into that CDevice through DeviceData, so it is the one the sequence holds
' when Execute shows the dialog over the parent form. Afterwards the result and error properties
' forward to the sequence.
Imports DRADEVIO.bt.psa.v4.DataObjectV422
Imports DeviceKeyV422 = DRADEVIO.bt.psa.v4.DataObjectV422
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.SdkLibV422.ComSequence
Imports DRADEVIO.bt.psa.v4.SdkLibV422.PublicInterface
Imports System.Windows.Forms
Imports DRADEVIO.bt.psa.v4.SdkLibV422.Gui
Imports DRADEVIO.bt.psa.v4.SdkLibV422.Logger

Namespace SdkLibV422.PublicInterface

#Region " CSetDateTimeController "

    ''' <summary>
    ''' CSetDateTimeController Controller用クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CSetDateTimeController

        Private m_DeviceManagementInfo As CDeviceManagementInfo

        Private m_LogFolderPath As String

        Private m_DataFolderPath As String

#Region " ■□ フィールド ■□ "

        ' SDKライブラリ実行用オブジェクト
        Private m_ComExecutable As IComExecutable
        Private m_ParentForm As System.Windows.Forms.Form

#End Region

#Region " ■□ メソッド ■□ "
        ''' <summary>
        ''' Besides the two folder paths, _SetToLocalPc is the only option handed to the sequence.
        ''' </summary>
        Public Sub New(ByVal _LogFolderPath As String, ByVal _DataFolderPath As String, ByVal _CryptoKey As String, ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal _SetToLocalPc As Boolean, ByVal _ParentForm As Form, Optional ByVal _ConfirmPassword As Boolean = False, Optional ByVal _ConfirmSsl As Boolean = False)
            MyBase.new()
            ' 起動時引数からフォルダパスをIFへ供給
            m_LogFolderPath = _LogFolderPath
            m_DataFolderPath = _DataFolderPath

            m_ParentForm = _ParentForm
            ' 実行モジュールのセットアップ
            m_ComExecutable = New CDateTimeSetSequence(_LogFolderPath, m_DataFolderPath, _SetToLocalPc)
            ' 共通インターフェースを設定
            m_ComExecutable.DeviceManagementInfo = _DeviceManagementInfo
            ' A fresh CDevice is created here instead of being taken from the caller, so
            ' DateTimeSetting has a device to write into straight after construction.
            m_ComExecutable.Device = New CDevice

        End Sub

        ''' <summary>
        ''' SDKライブラリプラグインシーケンスを実行します
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub Execute()
            ' 進捗状況表示フォーム作成
            Using fProgress As New FCommonProgress()
            ' 実行モジュールを設定
            fProgress.ComExecutable = m_ComExecutable
            ' Flushes pending messages before the modal dialog opens. ShowDialog blocks until the
            ' form closes over m_ParentForm, and Using then disposes it.
            System.Windows.Forms.Application.DoEvents()
            ' 処理を継続するための進捗状況表示フォームを呼び出しシーケンスは待機
            fProgress.ShowDialog(m_ParentForm)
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
                ' Reports the set sequence's ExecuteResult.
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
        ''' インターフェース用 日時情報設定オブジェクト
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property DateTimeSetting() As Device.AdminSetting.Permanent.CDateTimeSetting
            Set(ByVal _value As Device.AdminSetting.Permanent.CDateTimeSetting)
                ' This path goes through DeviceData, whereas CGetDateTimeController reads and
                ' writes through DeviceDataB02.
                m_ComExecutable.Device.DeviceData.DeviceAdminSetting.PermanentSetting.DateTimeSetting = _value
            End Set
            Get
                ' Returns the stored object with no Copy() call, unlike the getter in
                ' CGetDateTimeController.
                Return m_ComExecutable.Device.DeviceData.DeviceAdminSetting.PermanentSetting.DateTimeSetting
            End Get
        End Property
#End Region

    End Class

#End Region

End Namespace ' DRADEVIO.bt.psa.v4.SdkLibV422.PublicInterface
