Imports DRADEVIO.bt.psa.v4.DataObjectV40
Imports DRADEVIO.bt.psa.v3

Namespace V40toV32
    ''' <summary>
    ''' Deviceの変換
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CConvertDevice

        ''' <summary>
        ''' 機器情報１件をV32クラスにコピー(変換)します
        ''' </summary>
        ''' <param name="_Device">機器情報１件</param>
        ''' <returns>V32クラスの機器情報１件</returns>
        ''' <remarks>
        ''' V4とV3.2の機器情報の相違点:
        ''' V4					V3.2 					処理
        ''' Use_USBMemory		使っていない			コピーなし
        ''' Use_IPFAX			使っていない			コピーなし
        ''' ControlPanel_Login	使っていない			コピーなし
        ''' ControlPanel_Tact	使っていない			コピーなし
        ''' ScanSet				使っていない			コピーなし
        ''' UseScanToBox		使っていない			コピーなし
        ''' UseCertification	使っていない			コピーなし
        ''' UseLdapSearch		GlobalAddressBook		コピーなし
        ''' 							←GlobalAddressBook:なし
        ''' SupportSNTP			Use_NTP					コピーなし
        ''' UseEnhancedSearch	Use_Enhanced_search		コピーなし
        ''' UseAddressReception	Use_AddressReception	コピーなし
        ''' 　					AnonymousUser		  	パスワード変更可に変換してコピー
        ''' DisableNewSecurity	FIPS_Setting			パスワード変更可に変換してコピー
        ''' NetSetting			ProxySetting			NetSetting.DirectoryUsing=off　なら V3.2.ProxySetting.ProxyUsing=off
        ''' 							                    NetSetting.DirectoryUsing&lt;&gt;off　なら V3.2.ProxySetting.ProxyUsing=on  
        ''' 											    V3.2.ProxySetting.ProxySettingMethod=ProxyNameに変換してコピー
        ''' ProxySettingOption	ProxySettingOption		コピーなし
        ''' AuthUserSetting		Internal_authentication	コピーなし
        ''' AuthCounter			Internal_authentication	コピーなし
        ''' DeviceLink			DeviceLink_Setting	    コピーなし
        ''' StandardSystemC		SystemC					スタンダードに変換してコピー
        ''' StandardSystemC		SystemC					スタンダードに変換してコピー
        ''' 
        ''' </remarks>
        Public Shared Function DeviceToV32(ByVal _Device As CDevice) As DataObjectV32.CDevice
            ' All device differences between V4 and V3.2, including those listed above, are
            ' handled by the DataConvertV40 converter. This method only passes the device on.
            Return DataConvertV40.UnityToUnity.V40toV32.CConvertDevice.DeviceToV32(_Device)
        End Function

        ''' <summary>
        ''' DeviceData１件をV32クラスにコピー(変換)します
        ''' </summary>
        ''' <param name="_DeviceData">DataDataオブジェクト</param>
        ''' <returns>V32クラスのDeviceDataオブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function DataDataToV32(ByVal _DeviceData As DataObjectV40.Device.CDeviceData) As DataObjectV32.Device.CDeviceData
            ' DeviceData is converted by the earlier converter. Its name is kept as DataDataToV32
            ' because callers use that name.
            Return DataConvertV40.UnityToUnity.V40toV32.CConvertDevice.DataDataToV32(_DeviceData)
        End Function

    End Class

End Namespace
