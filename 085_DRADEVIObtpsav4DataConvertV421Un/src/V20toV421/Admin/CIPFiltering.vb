' Converts V2 IP filtering settings and their filtering address range list to V4.2.1. Data goes
' through the V2.3 and V3.0 converters and then the V30toV421 stage, in that order, with no state
' kept between calls.
Option Strict On

Imports V4DataObjectV421 = DRADEVIO.bt.psa.v4.DataObjectV421

Imports V2DataObject = DRADEVIO.bt.psa.v2.DataObject
Imports DataConvertV23 = DRADEVIO.bt.psa.v2.DataConvertV23


Imports V3DataObject = DRADEVIO.bt.psa.v3.DataObjectV30
Imports DataConvertV30 = DRADEVIO.bt.psa.v3.DataConvertV30

Namespace V20toV421.Admin

    Public Class CIPFiltering

        Public Shared Function ConvertItem(ByVal source As V2DataObject.Device.AdminSetting.Network.CIPFiltering, _
                                    ByRef dest As V4DataObjectV421.Device.AdminSetting.Network.CIPFiltering) _
                                    As V4DataObjectV421.Device.AdminSetting.Network.CIPFiltering
            Dim v2Obj As V2DataObject.Device.AdminSetting.Network.CIPFiltering = source
            Dim v3Obj As V3DataObject.Device.AdminSetting.Network.CIPFiltering
            ' The intermediate stages get Nothing as their destination; only the last stage sees
            ' the caller's ByRef dest, so a rebinding made there reaches the caller.
            v3Obj = DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertItem( _
                    DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertItem(v2Obj, Nothing), Nothing)
            Return V30toV421.Admin.CIPFiltering.ConvertItem(v3Obj, dest)
        End Function

        ''' <summary>
        ''' V4のリスト型へ変換
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertList( _
                                ByVal source As V2DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) _
                                As V4DataObjectV421.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            Dim destCollection As V4DataObjectV421.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' The V2 range list is turned into a V2.3 list and then a V3.0 list. The V30toV421
            ' stage then produces the V4.2.1 list that is returned.
            Dim v3Collection As V3DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange = _
                              DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertList( _
                              DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertList(source))
            destCollection = V30toV421.Admin.CIPFiltering.ConvertList(v3Collection)
            Return destCollection

        End Function

    End Class

End Namespace
