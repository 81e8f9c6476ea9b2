' Converts v3.0 IP filtering settings to v2.0 through a v2.3 intermediate. The v3 package's
' V30toV23 converter runs first, and its result feeds the v2 package's V23toV20 converter, whose
' return value is passed back. ConvertItem handles the whole filtering object, and ConvertList
' handles one address range object.
Imports DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.Parameter

Namespace V30toV20.Admin
    Public Class CIPFiltering
        Public Sub New()
        End Sub

#Region "変換処理(Public)"

        '-------------------------------------------------------------------------------
        '    アイテムの変換
        '    機    能：V30 の CIPFiltering から V20 の CIPFiltering に変換する。
        '-------------------------------------------------------------------------------
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering
            Dim tempSource As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering = source
            Dim tempDest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering
            ' Left as Nothing so the first step produces the v2.3 object; only its return value,
            ' tempDest, is carried forward.
            Dim tempWork As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering = Nothing

            tempDest = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertItem(tempSource, tempWork)

            ConvertItem = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertItem(tempDest, dest)

        End Function

        ''' <summary>
        ''' Takes no destination: the v2.0 range object is whatever the second step returns, so
        ''' callers must use the return value.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            Dim tempDest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertList(sourceList)

            ConvertList = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertList(tempDest)

        End Function

#End Region

    End Class

End Namespace
