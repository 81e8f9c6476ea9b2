' Writes edited device settings either into the encrypted local file or to the MFP through the SDK
' write controller, then returns the device with its data sets realigned. WriteDeviceSetting calls
' executeWrite, which chooses the path by IsLocalFileManagement. Both paths leave their outcome in
' m_LoadResult. Before an MFP write, preConvertData adjusts the device data in place: it updates
' SMB address data for appended or modified entries and turns on print permission for users,
' tracks and the public user. Failures from the MFP path are exposed through LastError and
' LastSdkError.
Imports DRADEVIO.bt.psa.v2.DataObjectV23
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.SettingsCondition
Imports DRADEVIO.bt.psa.v2.Plugin.GsLpPh30Plugin.GUI.Main
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v2.Plugin.GsLpPh30Plugin.Utility

Namespace MainControl
    ''' <summary>
    ''' デバイス書込処理
    ''' </summary>
    Public Class CMfpWriteControl
        ''' <summary>構成管理情報</summary>
        Private m_DeviceManagementInfo As CDeviceManagementInfo
        ''' <summary>書込対象デバイス情報</summary>
        Private m_Device As CDevice
        Private m_LogFolderPath As String
        Private m_DataFolderPath As String
        ''' <summary>書込結果フラグ</summary>
        Private m_LoadResult As Boolean
        ''' <summary>SDKエラーコード</summary>
        Private m_LastSdkError As Integer
        ''' <summary>エラーコード</summary>
        Private m_LastError As SdkLibV23.ComSequence.CSdkSequence.ESDKLIBERROR
        Private m_CryptoKey As String
        ''' <summary>
        ''' Forwarded unchanged to both the local file writer and the SDK write controller.
        ''' </summary>
        Private m_CreateUserBoxAuto As Boolean
        Private m_Parent As FDeviceView
        ''' <summary>実行結果エラーコード(SDKエラーコード)</summary>
        Public ReadOnly Property LastSdkError() As Integer
            Get
                Return m_LastSdkError
            End Get
        End Property

        ''' <summary>実行結果エラーコード</summary>
        Public ReadOnly Property LastError() As SdkLibV23.ComSequence.CSdkSequence.ESDKLIBERROR
            Get
                Return m_LastError
            End Get
        End Property

        Public Sub New(ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal _Device As CDevice, _
                       ByVal _LogFolderPath As String, ByVal _DataFolderPath As String, ByVal _CryptoKey As String, _
                       ByVal _CreateUserBoxAuto As Boolean, ByVal _Parent As Form)
            m_LogFolderPath = _LogFolderPath
            m_DataFolderPath = _DataFolderPath
            m_Device = _Device
            m_DeviceManagementInfo = _DeviceManagementInfo
            m_CryptoKey = _CryptoKey
            m_CreateUserBoxAuto = _CreateUserBoxAuto
            ' DirectCast raises InvalidCastException unless _Parent is an FDeviceView or Nothing;
            ' it is only passed on to the SDK write controller.
            m_Parent = DirectCast(_Parent, FDeviceView)

        End Sub

        ''' <summary>
        ''' デバイス書込処理
        ''' </summary>
        ''' <param name="bolResult">書込結果</param>
        ''' <returns>書込結果　失敗の場合はNothing</returns>
        ''' <remarks>デバイスへの書込を行う</remarks>
        Public Function WriteDeviceSetting(ByRef bolResult As Boolean) As CDevice

            ' bolResult is ByRef, so the caller still gets the success flag when the return value
            ' is Nothing.
            bolResult = executeWrite()

            If bolResult Then
                ''書込成功の場合、B01/B02を現状に更新する
                With m_Device
                    ' After a successful write, DeviceDataB02 gets defaults and validation, and
                    ' DeviceData and DeviceDataB01 are set from its Copy, so the three sets match
                    ' again.
                    CCommon.SettingDefaultCollection(.DeviceDataB02)
                    CCommon.AllValidator(.DeviceDataB02, m_Device)
                    .DeviceData = .DeviceDataB02.Copy
                    .DeviceDataB01 = .DeviceDataB02.Copy
                End With
                ' The caller receives the result of m_Device.Copy(), not the field itself.
                Return m_Device.Copy()
            Else
                Return Nothing
            End If

        End Function

#Region " デバイス情報書込処理 "
        ''' <summary>
        ''' 書込処理: into the local file for a locally managed device, else to the MFP.
        ''' </summary>
        Private Function executeWrite() As Boolean
            If m_DeviceManagementInfo.IsLocalFileManagement Then
                writeMfpToFile()
            Else
                writeMfpInfo()
            End If
            ' Reads the outcome left in m_LoadResult by whichever path ran.
            Return m_LoadResult
        End Function

        ''' <summary>
        ''' ローカルファイル書込処理
        ''' </summary>
        Private Sub writeMfpToFile()
            m_LoadResult = CLocalFileConctol.WriteToLocalFile(m_Device, m_DeviceManagementInfo, m_DataFolderPath, m_CryptoKey _
                                                              , m_CreateUserBoxAuto)
            ' m_Device is replaced by what LoadLocalFile returns after every write attempt,
            ' whatever the write reported; this path never sets LastError or LastSdkError.
            m_Device = CLocalFileConctol.LoadLocalFile(m_DataFolderPath, m_DeviceManagementInfo, m_CryptoKey)
        End Sub

        ''' <summary>
        ''' MFP書込処理
        ''' </summary>
        ''' <remarks>MFPへのデバイス情報の書込を行う</remarks>
        Private Sub writeMfpInfo()
            'SdkLib CWriteControler呼出
            preConvertData(m_Device.DeviceData)
            ' preConvertData has to run before this point, because it changes m_Device.DeviceData
            ' in place and the controller receives m_Device.
            Dim writeController As New SdkLibV23.PublicInterface.CWriteController(m_LogFolderPath, m_DataFolderPath, _
                            m_CryptoKey, m_Device, m_DeviceManagementInfo, m_CreateUserBoxAuto, m_Parent)
            writeController.Execute()

            m_LoadResult = writeController.LoadResult
            ' On success the controller's device and management info replace the ones held here;
            ' on failure both error codes are copied for the properties.
            If (m_LoadResult) Then
                m_Device = writeController.Device
                m_DeviceManagementInfo = writeController.DeviceManagementInfo
            Else
                m_LastSdkError = writeController.LastSdkError
                m_LastError = writeController.LastError
            End If

        End Sub

        ''' <summary>
        ''' 書込データ変換前処理
        ''' </summary>
        ''' <param name="targetData">変換対象データ</param>
        Private Sub preConvertData(ByVal targetData As DataObjectV23.Device.CDeviceData)

            ' Only abbreviations flagged Appended or Modified get their SMB address data updated,
            ' and program keys below follow the same rule; other entries are left as they are.
            For Index As Integer = 0 To targetData.Address.AbbrCollection.Count - 1
                Select Case targetData.Address.AbbrCollection(Index).EditFlag
                    Case Device.Common.CEnumDefine.EEditFlag.Appended, Device.Common.CEnumDefine.EEditFlag.Modified
                        Utility.CAddressSetting.UpdateSmbData(targetData.Address.AbbrCollection(Index).SendConfiguration.AddressInfo)
                    Case Else
                        'なにもしない
                End Select

            Next

            For Index As Integer = 0 To targetData.Address.ProgramKeyCollection.Count - 1
                Select Case targetData.Address.ProgramKeyCollection(Index).EditFlag
                    Case Device.Common.CEnumDefine.EEditFlag.Appended, Device.Common.CEnumDefine.EEditFlag.Modified
                        CAddressSetting.UpdateSmbData(targetData.Address.ProgramKeyCollection(Index).SendConfiguration.AddressInfo)
                    Case Else
                        'なにもしない
                End Select
            Next

            ' The authentication setting is converted only when flagged Modified; Appended does
            ' not trigger it.
            If targetData.Authentication.AuthSetting.EditFlag = Device.Common.CEnumDefine.EEditFlag.Modified Then
                CAuthSetting.UpdateSmbData(targetData.Authentication.AuthSetting)
            End If

            ''Admin
            ''ノード有効
            If m_DeviceManagementInfo.IsLoadFunction(InterfaceDefine.CEnumDefine.EFunction.ADMIN) Then
                ' The Windows network settings are updated whenever the ADMIN function is loaded,
                ' without checking any edit flag.
                CAdmin.UpdateSmbData(targetData.DeviceAdminSetting.NetworkSetting.WindowsNetwork)
            End If

            ''Auth
            ''ノード有効
            If m_DeviceManagementInfo.IsLoadFunction(InterfaceDefine.CEnumDefine.EFunction.AUTHENTICATION) Then

                ' Appended or modified users, and tracks below, get both black-and-white and color
                ' printing enabled before the write.
                For Index As Integer = 0 To targetData.Authentication.UserCollection.Count - 1
                    Select Case targetData.Authentication.UserCollection(Index).EditFlag
                        Case Device.Common.CEnumDefine.EEditFlag.Appended, Device.Common.CEnumDefine.EEditFlag.Modified
                            targetData.Authentication.UserCollection(Index).AuthUserSetting.BwPrint.IsPrint = True
                            targetData.Authentication.UserCollection(Index).AuthUserSetting.ColorPrint.IsPrint = True
                    End Select
                Next

                For Index As Integer = 0 To targetData.Authentication.TrackCollection.Count - 1
                    Select Case targetData.Authentication.TrackCollection(Index).EditFlag
                        Case Device.Common.CEnumDefine.EEditFlag.Appended, Device.Common.CEnumDefine.EEditFlag.Modified
                            targetData.Authentication.TrackCollection(Index).TrackSetting.BwPrint.IsPrint = True
                            targetData.Authentication.TrackCollection(Index).TrackSetting.ColorPrint.IsPrint = True
                    End Select
                Next

                ' The public user's print permissions are set to True on every write that includes
                ' authentication, regardless of edit flags.
                targetData.Authentication.AuthSetting.PublicUserSetting.BwPrint.IsPrint = True
                targetData.Authentication.AuthSetting.PublicUserSetting.ColorPrint.IsPrint = True

            End If

        End Sub


#End Region

        ''' <summary>
        ''' ローカルファイル書込処理前のイベントを送信
        ''' </summary>
        Public Event OnNextLocal(ByVal sender As Double)

    End Class
End Namespace
