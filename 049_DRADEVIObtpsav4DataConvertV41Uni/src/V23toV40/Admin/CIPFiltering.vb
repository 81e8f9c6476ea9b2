' Converts V23 IP filtering network settings to V40 by chaining two converters. The DataConvertV41
' V23-to-V30 step runs first, then the UnityToUnity.V30toV40 step, and the V30 object exists only
' inside the call. One method handles the whole filtering setting; the other handles a single
' filtering address range.
Imports DataObjectV23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports DataObjectV34 = DRADEVIO.bt.psa.v3.DataObjectV34
Imports DataObjectV40 = DRADEVIO.bt.psa.v4.DataObjectV40
Imports DataObjectV41 = DRADEVIO.bt.psa.v4.DataObjectV41
Imports DataObjectCommon = DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common
Imports DataConvertV41 = DRADEVIO.bt.psa.v4.DataConvertV41
Imports DataObjectV30 = DRADEVIO.bt.psa.v3.DataObjectV30


Namespace V23toV40.Admin

    ''' --------------------------------------------------------------
    ''' <summary>
    ''' IPFiltering設定のオブジェクトを変換するクラス
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' <history>
    ''' 	[Administrator]	2011/03/28	V41 Create
    ''' </history>
    ''' --------------------------------------------------------------
    Public Class CIPFiltering

        ''' --------------------------------------------------------------
        ''' <summary>
        ''' オブジェクトからオブジェクトへコンバートするメソッド
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">設定（戻り値）</param>
        ''' <remarks>
        ''' </remarks>
        ''' <history>
        '''     [Administrator]	2011/03/28    V41 Create
        ''' </history>
        ''' --------------------------------------------------------------
        Public Shared Function ConvertItem(ByVal source As DataObjectV23.Device.AdminSetting.Network.CIPFiltering, _
                ByRef dest As DataObjectV40.Device.AdminSetting.Network.CIPFiltering) _
                As DataObjectV40.Device.AdminSetting.Network.CIPFiltering

            ' The V23-to-V30 converter gets Nothing as its destination, so the V30 setting it
            ' returns is the only input to the second stage. The caller's dest reaches only the
            ' V30-to-V40 converter, whose result is returned.
            Return UnityToUnity.V30toV40.Admin.CIPFiltering.ConvertItem( _
                    DataConvertV41.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertItem(source, Nothing), dest)

        End Function

        ''' --------------------------------------------------------------
        ''' <summary>
        ''' オブジェクトからオブジェクトへコンバートするメソッド
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <remarks>
        ''' </remarks>
        ''' <history>
        ''' 	[Administrator]	2011/03/28	V41 Create
        ''' </history>
        ''' --------------------------------------------------------------
        Public Shared Function ConvertList(ByVal source As DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As _
                                DataObjectV40.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            ' Unlike ConvertItem, this takes no destination argument. Each stage receives only the
            ' output of the one before, and the outer stage's result is returned as is.
            Return UnityToUnity.V30toV40.Admin.CIPFiltering.ConvertList(DataConvertV41.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertList(source))

        End Function
    End Class
End Namespace
