' Runs a CConfirmAdminSequence behind the shared progress dialog and exposes its outcome. The
' constructor builds the sequence from the folder paths and crypto key and gives it the
' device-management info. Execute hands the sequence to a modal FCommonProgress and disposes the
' form once the dialog returns. Every property forwards to the sequence, so results and errors are
' read after Execute and Device can be assigned before it.
Imports DRADEVIO.bt.psa.v4.SdkLibV55.ComSequence
Imports DRADEVIO.bt.psa.v4.SdkLibV55.Gui
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Namespace SdkLibV55.PublicInterface
    Public Class CConfirmAdminController

        'コンストラクタに要求される設定(パスとPC変換キー)をパラメータとして保持
        Private m_DeviceManagementInfo As CDeviceManagementInfo
        Private m_LogFolderPath As String
        Private m_DataFolderPath As String
        Private m_ComExecutable As IComExecutable

        '2013.02.12 SDKインタフェース課題対応
        '今まで引数がなかったが、、更新ボタンがおされな限り取得データが更新されないため
        '引数を追加
        Public Sub New(ByVal _LogFolderPath As String, ByVal _DataFolderPath As String, _
        ByVal _CryptoKey As String, ByVal _DeviceManagementInfo As CDeviceManagementInfo)
            m_LogFolderPath = _LogFolderPath
            m_DataFolderPath = _DataFolderPath
            ' The crypto key is handed only to the sequence; this controller keeps no copy of it.
            m_ComExecutable = New CConfirmAdminSequence(_LogFolderPath, m_DataFolderPath, _CryptoKey)
            m_ComExecutable.DeviceManagementInfo = _DeviceManagementInfo
        End Sub
        Public Sub Execute()
            Dim frmProgress As FCommonProgress
            frmProgress = New FCommonProgress
            frmProgress.ComExecutable = m_ComExecutable
            ' Pending window messages are processed before ShowDialog enters its modal loop and
            ' blocks this thread.
            Application.DoEvents()
            ' Shown without an owner argument; control returns here only after the dialog closes,
            ' and the form is then disposed.
            frmProgress.ShowDialog()
            frmProgress.Dispose()
        End Sub
        '<v1.0.1.0追加>機器設定情報プロパティ　※読み取り専用
        Public ReadOnly Property DeviceManagementInfo() As CDeviceManagementInfo
            Get
                Return m_ComExecutable.DeviceManagementInfo
            End Get
        End Property

        Public ReadOnly Property LoadResult() As Boolean
            Get
                ' Reflects the sequence's state, so it is meaningful once Execute has returned.
                Return m_ComExecutable.ExecuteResult
            End Get

        End Property

        Public ReadOnly Property LastError() As CSdkSequence.ESDKLIBERROR
            Get
                Return m_ComExecutable.LastErrorInfo
            End Get

        End Property
        ''' <summary>
        ''' Reads the same LastErrorInfo as LastError, returned as an Integer instead of the enum.
        ''' </summary>
        Public ReadOnly Property LastSdkError() As Integer
            Get
                Return m_ComExecutable.LastErrorInfo
            End Get

        End Property
        ''' <summary>
        ''' 機器オブジェクトを取得・設定する
        ''' </summary>
        ''' <value>設定する機器オブジェクト</value>
        ''' <returns>現在設定されている機器オブジェクト</returns>
        ''' <remarks>3rd-PJ用</remarks>
        Public Property Device() As DataObjectV55.CDevice
            Get
                Return m_ComExecutable.Device
            End Get
            Set(ByVal value As DataObjectV55.CDevice)
                m_ComExecutable.Device = value
            End Set
        End Property

    End Class

End Namespace
