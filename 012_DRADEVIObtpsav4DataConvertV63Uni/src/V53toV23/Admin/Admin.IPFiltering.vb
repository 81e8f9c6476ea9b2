' Converts V5.3 IP filtering settings and their address-range lists into V2.3 objects by way of
' V3.0. The V5.3-to-V3.0 converter runs first, its result goes to the V3.0-to-V2.3 converter, and
' that converter's result is returned.
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network.Parameter
Imports v2Admin = DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network
Imports v3Admin = DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network
Imports v2Parameter = DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.Parameter
Imports v3Parameter = DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter
Namespace V53toV23.Admin
    ''' <summary>
    ''' IP フィルタリング
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CIPFiltering

        ''' <summary>
        ''' IPフィルタリングの変換
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network.CIPFiltering, _
                                                     ByRef dest As v2Admin.CIPFiltering) As v2Admin.CIPFiltering
            ' v4Mfp holds the same reference as source, not a copy.
            Dim v4Mfp As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network.CIPFiltering = source
            ' The intermediate step gets Nothing as its destination, so the V3.0 object comes only
            ' from the source and the caller's dest is kept for the final step.
            Dim v30Mfp As v3Admin.CIPFiltering = UnityToUnity.V53toV30.Admin.CIPFiltering.ConvertItem(v4Mfp, Nothing)

            Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertItem(v30Mfp, dest)
        End Function


        ''' <summary>
        ''' IPフィルタリング（アドレス範囲）コレクション
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertList(ByVal sourceList As CFilteringAddressRange) As v2Parameter.CFilteringAddressRange
            '変換処理
             Dim v30Mfp As v3Parameter.CFilteringAddressRange = UnityToUnity.V53toV30.Admin.CIPFiltering. _
                                                                    ConvertList(sourceList)
            ' The address ranges are converted as a whole collection at each step, with no
            ' destination list and no start index.
            Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertList(v30Mfp)

        End Function

    End Class
End Namespace
