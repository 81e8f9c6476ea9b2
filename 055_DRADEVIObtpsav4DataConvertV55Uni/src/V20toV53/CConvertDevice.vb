' Builds v5.3 device objects from v2.0 ones. Device identity is copied field by field, while
' device data goes through the v20toV23, v23toV30 and v30toV53 converters.
Imports v20toV23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23
Imports v23toV30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30

Namespace V20toV53
    Public Class CConvertDevice
        '***IsUnitTest_Start***N/A
        '''**************************************************************************
        ''' <summary>
        '''  機器情報をV20からV53へ変換する
        ''' </summary>
        ''' <param name="_Device">変換元機器情報クラス</param>
        ''' <returns>変換後情報クラス</returns>
        '''<remarks></remarks>
        '''**************************************************************************
        '***IsUnitTest_End***
        Public Shared Function DevicetoV53(_Device As v2.DataObject.CDevice) As v4.DataObjectV53.CDevice

            ' A new v5.3 object is filled, so the source is only read. Just these five identity
            ' fields are copied, and every other field is left as the constructor sets it.
            Dim v53_dev As New v4.DataObjectV53.CDevice
            v53_dev.FWVersion = _Device.FWVersion
            v53_dev.HostAddress = _Device.HostAddress
            v53_dev.MacAddress = _Device.MacAddress
            v53_dev.ModelName = _Device.ModelName
            v53_dev.SysName = _Device.SysName

            Return v53_dev
        End Function

        '***IsUnitTest_Start*** N/A
        Public Shared Function DataDatatoV53(source As v2.DataObject.Device.CDeviceData, oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption, IsMonochrome As Boolean) As v4.DataObjectV53.Device.CDeviceData

            Dim cDev30add As New v3.DataObjectV30.Device.CDeviceData
            ' The v2.3 result feeds DataDataToV30 directly. oAppOption and IsMonochrome are not
            ' used until the v5.3 step, since the earlier converters take neither.
            cDev30add = v23toV30.CConvertDevice.DataDataToV30(v20toV23.CConvertDevice.DataDataToV23(source))

            Return v30toV53.CConvertDevice.DataDatatoV53(cDev30add, oAppOption, IsMonochrome)
        End Function
        '***IsUnitTest_End***


    End Class
End Namespace
