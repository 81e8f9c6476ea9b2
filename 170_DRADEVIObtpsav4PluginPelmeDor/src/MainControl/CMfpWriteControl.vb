' Writes edited device settings, then replaces the held device and management info with the
' result. Settings go either to the device through the SDK write controller or to a local data
' file protected with the crypto key. Before a device write, preConvertData refreshes the SMB data
' of edited address, program key, authentication and admin entries. WriteDeviceSetting runs the
' write and, on success, applies defaults and validation to the DeviceDataB02 set and copies it
' into the other two data sets. On a failed device write, the error codes are kept in fields that
' the LastSdkError, LastError and LastOpenApiError properties expose.
Imports System
Imports DRADEVIO.bt.psa.v4.DataObjectV62

Namespace MainControl

    Partial Public Class CMfpWriteControl


        Private m_DeviceManagementInfo As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo
        Private m_Device As DataObjectV62.CDevice
        Private m_LogFolderPath As String
        Private m_DataFolderPath As String
        ''' <summary>
        ''' Set by both write paths. On a device write it decides whether the device is replaced or
        ''' the error fields are filled.
        ''' </summary>
        Private m_LoadResult As Boolean
        ''' <summary>
        ''' The three error fields change only when a device write fails. After a later successful
        ''' write they still hold the earlier failure's values.
        ''' </summary>
        Private m_LastSdkError As Integer
        Private m_LastError As v4.SdkLibV62.ComSequence.CSdkSequence.ESDKLIBERROR
        Private m_LastOpenApiError As String
        Private m_CryptoKey As String
        Private m_CreateUserBoxAuto As Boolean
        Private m_BoxNameToUserName As Boolean
        Private m_Parent As v4.Plugin.PelmeDor.GUI.Main.FDeviceView
        Public ReadOnly Property LastSdkError() As Integer
            Get
                Return Me.m_LastSdkError
            End Get
        End Property
        Public ReadOnly Property LastError() As v4.SdkLibV62.ComSequence.CSdkSequence.ESDKLIBERROR
            Get
                Return Me.m_LastError
            End Get
        End Property
        Public ReadOnly Property LastOpenApiError() As String
            Get
                Return Me.m_LastOpenApiError
            End Get
        End Property

        Public Sub New(ByVal _DeviceManagementInfo As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo _
                       , ByVal _Device As DataObjectV62.CDevice _
                       , ByVal _LogFolderPath As String _
                       , ByVal _DataFolderPath As String _
                       , ByVal _CryptoKey As String _
                       , ByVal _CreateUserBoxAuto As Boolean _
                       , ByVal _BoxNameToUserName As Boolean _
                       , ByVal _Parent As System.Windows.Forms.Form)
            Me.m_LogFolderPath = _LogFolderPath
            Me.m_DataFolderPath = _DataFolderPath
            Me.m_Device = _Device
            Me.m_DeviceManagementInfo = _DeviceManagementInfo
            Me.m_CryptoKey = _CryptoKey
            Me.m_CreateUserBoxAuto = _CreateUserBoxAuto
            Me.m_BoxNameToUserName = _BoxNameToUserName
            ' CType throws InvalidCastException if the form is not an FDeviceView. A Nothing form
            ' passes through as Nothing.
            Me.m_Parent = CType(_Parent, v4.Plugin.PelmeDor.GUI.Main.FDeviceView)
        End Sub

        Public Function WriteDeviceSetting(ByRef bolResult As Boolean) As DataObjectV62.CDevice
            ' bolResult is ByRef, so the caller gets the outcome even when the return value is
            ' Nothing.
            bolResult = executeWrite()
            If bolResult = True Then
                ' Defaults and validation run on DeviceDataB02 before it is copied, so DeviceData
                ' and DeviceDataB01 both carry the validated values. Each of them gets its own
                ' Copy instead of sharing one instance.
                Utility.CCommon.SettingDefaultCollection(Me.m_Device.DeviceDataB02)
                Utility.CCommon.AllValidator(Me.m_Device.DeviceDataB02, Me.m_Device)
                With Me.m_Device
                    .DeviceData = m_Device.DeviceDataB02.Copy
                    .DeviceDataB01 = m_Device.DeviceDataB02.Copy
                End With

                ' The caller receives the result of Copy rather than the field itself.
                Return Me.m_Device.Copy
            Else
                Return Nothing
            End If
        End Function
#Region "ローカルファイル処理"
        Private Sub writeMfpToFile()
            '①ローカルファイルに更新した機器情報を保存
            Me.m_LoadResult = CLocalFileConctol.WriteToLocalFile(Me.m_Device, Me.m_DeviceManagementInfo, Me.m_DataFolderPath, Me.m_CryptoKey, m_CreateUserBoxAuto, m_BoxNameToUserName)
            '②ローカルから機器情報を更新する
            Me.m_Device = CLocalFileConctol.LoadLocalFile(Me.m_DataFolderPath, Me.m_DeviceManagementInfo, Me.m_CryptoKey)

        End Sub
#End Region

#Region "機器情報更新"
        Private Sub writeMfpInfo()
            '------------------------------scan nw ctrl data update----------------

            Me.preConvertData(Me.m_Device.DeviceData)

            '------------------------------scan nw ctrl data update----------------

            '①機器に変更した機器情報を書きこみます
            Dim _WController As v4.SdkLibV62.PublicInterface.CWriteController

            _WController = New v4.SdkLibV62.PublicInterface.CWriteController(Me.m_LogFolderPath, Me.m_DataFolderPath, _
                                                                             Me.m_CryptoKey, Me.m_Device, _
                                                                             Me.m_DeviceManagementInfo, _
                                                                             Me.m_CreateUserBoxAuto, Me.m_BoxNameToUserName, Me.m_Parent)
            Call _WController.Execute()

            Me.m_LoadResult = _WController.LoadResult

            ' On success both the device and the management info are taken from the controller. On
            ' failure m_Device keeps the pre-write data, including the SMB changes made above.
            If Me.m_LoadResult = True Then
                Me.m_Device = _WController.Device
                Me.m_DeviceManagementInfo = _WController.DeviceManagementInfo
            Else
                Me.m_LastSdkError = _WController.LastSdkError
                Me.m_LastError = _WController.LastError
                Me.m_LastOpenApiError = _WController.LastOpenApiError
            End If


        End Sub
#End Region

#Region "機器情報データ事前処理"

        ''' <summary>
        ''' Only entries flagged Modified or Appended are touched. Empty collections skip their
        ''' loops.
        ''' </summary>
        Private Sub preConvertData(ByVal targetData As Device.CDeviceData)
            ' One index is reused by both address loops. Each For statement resets it to zero.
            Dim _Index As Integer

            'アドレス帳個別アドレス帳SMB検証チェック
            For _Index = 0 To targetData.Address.AbbrCollection.Count - 1

                Dim _EditFlag As v4.DataObjectV62.Device.Common.CEnumDefine.EEditFlag = _
                targetData.Address.AbbrCollection(_Index).EditFlag

                If (_EditFlag = v4.DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Modified) OrElse
                        (_EditFlag = v4.DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Appended) Then
                    'アドレス帳共通SMB検証チェック
                    'CommonIF検証を行う
                    Utility.CAddressSetting.UpdateSmbData(targetData.Address.AbbrCollection(_Index).SendConfiguration.AddressInfo)
                End If

            Next

            'プログラムキーSMB検証チェック
            For _Index = 0 To targetData.Address.ProgramKeyCollection.Count - 1

                Dim _EditFlag As v4.DataObjectV62.Device.Common.CEnumDefine.EEditFlag = _
                targetData.Address.ProgramKeyCollection(_Index).EditFlag

                If (_EditFlag = v4.DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Modified) OrElse _
                        (_EditFlag = v4.DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Appended) Then
                    'プログラムキー共通SMB検証チェック
                    'CommonIF検証を行う
                    Utility.CAddressSetting.UpdateSmbData(targetData.Address.ProgramKeyCollection(_Index).SendConfiguration.AddressInfo)
                End If

            Next

            '認証SMB検証チェック
            If targetData.Authentication.AuthSetting.EditFlag = v4.DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Modified Then
                'スキャン認証
                Utility.CAuthSetting.UpdateSmbData(targetData.Authentication.AuthSetting)
            End If

            '管理SMB検証チェック
            If Me.m_DeviceManagementInfo.IsLoadFunction(v2.Plugin.InterfaceDefine.CEnumDefine.EFunction.Administrator) = True Then
                Utility.CAdmin.UpdateSmbData(targetData.DeviceAdminSetting.NetworkSetting.WindowsNetwork)
            End If

        End Sub
#End Region


        Private m_LogFile As String = Nothing
        Public ReadOnly Property LogFile() As String
            Get
                ' Lazily turns Nothing into an empty string, so the property never returns
                ' Nothing.
                If m_LogFile Is Nothing Then
                    m_LogFile = ""
                End If
                Return m_LogFile
            End Get

        End Property

        Public Event OnNextLocal(ByVal sender As Double)

    End Class

End Namespace
