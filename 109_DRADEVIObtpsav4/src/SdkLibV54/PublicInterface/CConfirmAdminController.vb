' Wraps an administrator-confirmation sequence for callers. The constructor builds a
' CConfirmAdminSequence from the folder paths and crypto key and attaches the device management
' info. Execute hands that sequence to a modal FCommonProgress dialog, and the properties then
' read results back from the same sequence object. No result state is kept apart from the
' sequence, so every property reflects what the sequence currently holds.
Namespace SdkLibV54.PublicInterface
    ''' <summary>
    ''' 機器管理者制限実行実行制御クラスです。
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CConfirmAdminController

        ''' <summary>
        ''' 機器情報制御クラスメンバーです。
        ''' </summary>
        ''' <remarks></remarks>
        Private m_DeviceManagementInfo As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo
        ''' <summary>
        ''' ログフォルダパスです。
        ''' </summary>
        ''' <remarks></remarks>
        Private m_LogFolderPath As String
        ''' <summary>
        ''' データフォルダパスです。
        ''' </summary>
        ''' <remarks></remarks>
        Private m_DataFolderPath As String
        ''' <summary>
        ''' 実行するシーケンスクラスです。
        ''' </summary>
        ''' <remarks></remarks>
        Private m_ComExecutable As DRADEVIO.bt.psa.v4.SdkLibV54.ComSequence.IComExecutable

        ''' <summary>
        ''' 初期化処理をします。
        ''' </summary>
        ''' <param name="_LogFolderPath">ログフォルダパスです。</param>
        ''' <param name="_DataFolderPath">データフォルダパスです。</param>
        ''' <param name="_CryptoKey">暗号鍵です。</param>
        ''' <param name="_DeviceManagementInfo">機器情報制御クラスです。</param>
        ''' <remarks></remarks>
        Public Sub New(ByVal _LogFolderPath As String, ByVal _DataFolderPath As String, ByVal _CryptoKey As String _
                       , ByVal _DeviceManagementInfo As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo)
            Me.m_LogFolderPath = _LogFolderPath
            Me.m_DataFolderPath = _DataFolderPath
            ' The sequence is created once per controller, so calling Execute again reuses the
            ' same sequence object.
            Me.m_ComExecutable =
                New DRADEVIO.bt.psa.v4.SdkLibV54.ComSequence.CConfirmAdminSequence(_LogFolderPath, m_DataFolderPath, _CryptoKey)
            Me.m_ComExecutable.DeviceManagementInfo = _DeviceManagementInfo
            '
        End Sub
        ''' <summary>
        ''' 機器管理者制限処理を実行します。
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub Execute()
            Using form As New DRADEVIO.bt.psa.v4.SdkLibV54.Gui.FCommonProgress
                form.ComExecutable = m_ComExecutable
                ' Pending window messages are processed before the modal loop starts. The Using
                ' block disposes the dialog even when ShowDialog throws, and the exception still
                ' reaches the caller.
                Application.DoEvents()
                ' No owner is passed, so the dialog is not tied to a specific parent window.
                form.ShowDialog()
            End Using
        End Sub
        ''' <summary>
        ''' 機器情報制御クラスを取得します。
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property DeviceManagementInfo() As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo
            Get
                Return Me.m_ComExecutable.DeviceManagementInfo
            End Get
        End Property
        ''' <summary>
        ''' 実行結果読込を設定します。
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property LoadResult() As Boolean
            Get
                Return Me.m_ComExecutable.ExecuteResult
            End Get
        End Property
        ''' <summary>
        ''' 最後の具体的な処理結果を取得します。
        ''' </summary>
        ''' <value>最後の具体的な処理結果です。</value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property LastError() As DRADEVIO.bt.psa.v4.SdkLibV54.ComSequence.CSdkSequence.ESDKLIBERROR
            Get
                Return Me.m_ComExecutable.LastErrorInfo
            End Get
        End Property
        ''' <summary>
        ''' 最後の処理結果をSdk上のエラー番号で取得します。
        ''' </summary>
        ''' <value>最後のエラー番号です。</value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property LastSdkError() As Integer
            Get
                ' The ESDKLIBERROR value is converted to its underlying integer for callers that
                ' compare numeric SDK error codes.
                Return CType(Me.m_ComExecutable.LastErrorInfo, Integer)
            End Get
        End Property
        ''' <summary>
        ''' Get and Set both go straight to the sequence, so a device assigned here is the one the
        ''' sequence holds.
        ''' </summary>
        Public Property Device() As DRADEVIO.bt.psa.v4.DataObjectV54.CDevice
            Get
                Return Me.m_ComExecutable.Device
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV54.CDevice)
                Me.m_ComExecutable.Device = value
            End Set
        End Property

    End Class
End Namespace
