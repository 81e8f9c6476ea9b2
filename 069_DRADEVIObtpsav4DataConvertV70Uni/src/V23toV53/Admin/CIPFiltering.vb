' Converts v2.3 IP filtering settings and filtering address ranges to v5.3 by chaining two
' converters. The bt.psa.v3 V23toV30 Admin CIPFiltering step produces v3.0 objects, which the
' V30toV53 Admin CIPFiltering step turns into the v5.3 types returned. The intermediate v3.0
' objects live for one call only.
Option Strict Off
Option Explicit On
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.Parameter

Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter

Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network.Parameter

Namespace V23toV53.Admin

    ''' <summary>
    ''' IPFiltering情報の変換
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CIPFiltering

        ''' <summary>
        ''' IPFiltering情報の変換
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering, ByRef dest As bt.psa.v4.DataObjectV53.Device.AdminSetting.Network.CIPFiltering) As bt.psa.v4.DataObjectV53.Device.AdminSetting.Network.CIPFiltering

            ' This local holds the v3.0 stage's destination; it begins as Nothing and is dropped
            ' when the method returns.
            Dim objFilteringCtrl As bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering = Nothing
            ' The caller's ByRef dest is used only by the second stage, so it receives the v5.3
            ' output and never sees the v3.0 object.
            ConvertItem = V30toV53.Admin.CIPFiltering.ConvertItem(bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertItem(source, objFilteringCtrl), dest)

        End Function

        ''' <summary>
        ''' Filtering Addressコレクションの変換を行う。
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As bt.psa.v4.DataObjectV53.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            ' The range is converted to v3.0 first and then to v5.3; neither stage is given a
            ' destination.
            ConvertList = V30toV53.Admin.CIPFiltering.ConvertList(bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertList(source))

        End Function

    End Class
End Namespace
