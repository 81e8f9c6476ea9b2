' Writes the edited device data either to a local data file or to the device through the SDK write
' controller, then prepares the written data the same way a load does. WriteDeviceSetting calls
' executeWrite, which picks the path from IsLocalFileManagement. The device path first converts
' edited SMB address, authentication and admin network data with preConvertData. Both paths report
' through m_LoadResult and may replace m_Device; only the device path fills the error properties.
Option Explicit On

Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v4.Plugin.MitaLio.Utility

Namespace MainControl

Partial Public Class CMfpWriteControl

#Region "定数・変数定義"
    'プロパティ定義
    Public ReadOnly Property LastSdkError() As Integer
        Get
            ' This and the next two properties are filled only when a device write fails; a local
            ' file write or a successful write leaves their earlier values.
            Return Me.m_LastSdkError
        End Get
    End Property

    Public ReadOnly Property LastError() As SdkLibV401.ComSequence.CSdkSequence.ESDKLIBERROR
        Get
            Return Me.m_LastError
        End Get
    End Property

    Public ReadOnly Property LastOpenApiError() As String
        Get
            Return Me.m_LastOpenApiError
        End Get
    End Property
    'メンバー変数定義
    Private m_DeviceManagementInfo As DeviceManagement.CDeviceManagementInfo                                '機器管理情報
    Private m_Device As DataObjectV401.CDevice                                                      '機器データ
    Private m_LogFolderPath As String                                                               'ログパス
    Private m_DataFolderPath As String                                                              'データパス
    Private m_LoadResult As Boolean                                                                 '読込結果
    Private m_LastSdkError As Integer                                                                     '最後に発生したSDKのエラー
    Private m_LastError As SdkLibV401.ComSequence.CSdkSequence.ESDKLIBERROR                         '処理終了時のエラーコード
    ''' <summary>
    ''' Holds the controller's OpenAPI error text after a failed device write; it is Nothing until
    ''' then.
    ''' </summary>
    Private m_LastOpenApiError As String
    Private m_CryptoKey As String
    ''' <summary>
    ''' Passed unchanged to both the file writer and the SDK write controller.
    ''' </summary>
    Private m_CreateUserBoxAuto As Boolean
    Private m_Parent As GUI.Main.FDeviceView
#End Region
#Region "初期処理"
    ''' <summary>
    ''' Only stores the arguments; the parent form must be an FDeviceView for the field assignment
    ''' to succeed.
    ''' </summary>
    Public Sub New(ByVal _DeviceManagementInfo As DeviceManagement.CDeviceManagementInfo, _
                    ByVal _Device As DataObjectV401.CDevice, _
                    ByVal _LogFolderPath As String, _
                    ByVal _DataFolderPath As String, _
                    ByVal _CryptoKey As String, _
                    ByVal _CreateUserBoxAuto As Boolean, _
                    ByVal _Parent As System.Windows.Forms.Form)

        Me.m_LogFolderPath = _LogFolderPath
        Me.m_DataFolderPath = _DataFolderPath
        Me.m_Device = _Device
        Me.m_DeviceManagementInfo = _DeviceManagementInfo
        Me.m_CryptoKey = _CryptoKey
        Me.m_CreateUserBoxAuto = _CreateUserBoxAuto
        Me.m_Parent = _Parent
    End Sub
#End Region
#Region "書込処理"

    ''' <summary>
    ''' MFPに値をセットする場合に実行
    ''' </summary>
    ''' <param name="bolResult"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function WriteDeviceSetting(ByRef bolResult As Boolean) As DataObjectV401.CDevice

        ' bolResult receives the write outcome; on failure the method returns Nothing and skips
        ' the defaults and validation.
        bolResult = Me.executeWrite()
        If bolResult = True Then
            With Me.m_Device
                ' As after a load, DeviceDataB02 gets defaults and validation, then its copies
                ' replace DeviceData and DeviceDataB01. The caller receives the result of
                ' m_Device.Copy, not m_Device itself.
                Utility.CCommon.SettingDefaultCollection(.DeviceDataB02)
                Utility.CCommon.AllValidator(.DeviceDataB02, Me.m_Device)
                Me.m_Device.DeviceData = .DeviceDataB02.Copy
                Me.m_Device.DeviceDataB01 = .DeviceDataB02.Copy
            End With

            Return Me.m_Device.Copy

        Else

            Return Nothing

        End If
    End Function


    ''' <summary>
    ''' ローカルファイルへの書き込みを行う。
    ''' </summary>
    ''' <remarks></remarks>
    ''' <summary>
    ''' Writes to the local file when the device is managed from one, else to the device.
    ''' </summary>
    Private Function executeWrite() As Boolean
        ' On the local path, 100 is reported to the window's progress handler once writing and
        ' reading back are done.
        If m_DeviceManagementInfo.IsLocalFileManagement Then
            writeMfpToFile()
            AddHandler OnNextLocal, AddressOf m_Parent.OnNextProgress
            RaiseEvent OnNextLocal(100)
        Else
            writeMfpInfo()
        End If
        Return m_LoadResult
    End Function

    Private Sub writeMfpToFile()
        ' m_LoadResult reflects only the write. The file is read back either way, so m_Device
        ' becomes whatever LoadLocalFile returns.
        Me.m_LoadResult = CLocalFileConctol.WriteToLocalFile(Me.m_Device, Me.m_DeviceManagementInfo, Me.m_DataFolderPath, Me.m_CryptoKey, Me.m_CreateUserBoxAuto)

        Me.m_Device = CLocalFileConctol.LoadLocalFile(Me.m_DataFolderPath, Me.m_DeviceManagementInfo, Me.m_CryptoKey)
    End Sub

    ''' <summary>
    ''' MFPへの書込を行う。
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub writeMfpInfo()
        ' Conversion runs on DeviceData before the controller is built, so the device write sees
        ' the converted data.
        preConvertData(Me.m_Device.DeviceData)

        Dim _WriteController As New SdkLibV401.PublicInterface.CWriteController(Me.m_LogFolderPath, _
                                                                    Me.m_DataFolderPath, _
                                                                    Me.m_CryptoKey, _
                                                                    Me.m_Device, _
                                                                    Me.m_DeviceManagementInfo, _
                                                                    Me.m_CreateUserBoxAuto, _
                                                                    Me.m_Parent)
        _WriteController.Execute()

        ' On success the controller's device and management info replace the local ones; on
        ' failure its three error values are copied for the caller. No message is shown here, and
        ' an exception from the controller propagates to WriteDeviceSetting's caller.
        Me.m_LoadResult = _WriteController.LoadResult

        If Me.m_LoadResult = True Then
            Me.m_Device = _WriteController.Device
            Me.m_DeviceManagementInfo = _WriteController.DeviceManagementInfo
        Else
            Me.m_LastSdkError = _WriteController.LastSdkError
            Me.m_LastError = _WriteController.LastError
            Me.m_LastOpenApiError = _WriteController.LastOpenApiError
        End If
    End Sub

    ''' <summary>
    ''' SmbデータをMFPに転送出来る形式に変更
    ''' </summary>
    ''' <param name="targetData"></param>
    ''' <remarks></remarks>
    Private Sub preConvertData(ByVal targetData As DataObjectV401.Device.CDeviceData)
        '【20130926 u_Duplicate_24】

        For intLcv As Integer = 0 To targetData.Address.AbbrCollection.Count - 1

            ' Only entries flagged Appended or Modified are converted; entries with any other flag
            ' are left as they are.
            Select Case targetData.Address.AbbrCollection(intLcv).EditFlag
                Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Modified
                    CAddressSetting.UpdateSmbData(targetData.Address.AbbrCollection(intLcv).SendConfiguration.AddressInfo)
            End Select
        Next

        For intLcv As Integer = 0 To targetData.Address.ProgramKeyCollection.Count - 1

            Select Case targetData.Address.ProgramKeyCollection(intLcv).EditFlag
                Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Modified
                    CAddressSetting.UpdateSmbData(targetData.Address.ProgramKeyCollection(intLcv).SendConfiguration.AddressInfo)
            End Select
        Next

        'グループ
        If targetData.Authentication.AuthSetting.EditFlag = DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Modified Then
            CAuthSetting.UpdateSmbData(targetData.Authentication.AuthSetting)
        End If

        If Me.m_DeviceManagementInfo.IsLoadFunction(CEnumDefine.EFunction.Admin) = True Then
            CAdmin.UpdateSmbData(targetData.DeviceAdminSetting.NetworkSetting.WindowsNetwork)
        End If

        '【20130926 u_Duplicate_24】
    End Sub
    Public Event OnNextLocal(ByVal sender As Double)
    Public ReadOnly Property LogFile() As String
        Get
            ' Never returns Nothing: a missing value becomes an empty string on the first read.
            If Me.m_LogFile Is Nothing Then
                Me.m_LogFile = ""
            End If
            Return Me.m_LogFile
        End Get
    End Property
    Private m_LogFile As String

#End Region
End Class

End Namespace
