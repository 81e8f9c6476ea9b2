' Converts V2 IP filtering settings and their CFilteringAddressRange parameter to the V4.2 data
' objects. Each call is delegated, with its arguments unchanged, to the method of the same name in
' DataConvertV42.UnityToUnity.V20toV42.Admin.CIPFiltering.
Option Strict On
Option Explicit On
Option Infer On

Namespace V20toV42.Admin
  Public Class CIPFiltering
#Region "UPGRADE V4.2.2"
    ''' <summary>メンバーデータをコピーする</summary>
    ''' <remarks></remarks>
    Public Overloads Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Network.CIPFiltering
      Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V20toV42.Admin.CIPFiltering.ConvertItem(source, dest)
    End Function
    ''' <summary>FileteringAddressRangeのコレクションを生成する</summary>
    ''' <remarks></remarks>
    Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
      ' Takes and returns one CFilteringAddressRange object, which the delegated ConvertList
      ' builds.
      Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V20toV42.Admin.CIPFiltering.ConvertList(source)
    End Function
#End Region
  End Class
End Namespace
