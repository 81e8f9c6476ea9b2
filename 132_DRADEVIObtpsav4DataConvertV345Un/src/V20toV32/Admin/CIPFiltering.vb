' Converts V20-format IP filtering settings and their address range entries into the V32 format by
' chaining the V20toV23, V23toV30 and V30toV32 converters of the same name. Each method nests the
' calls innermost-first, so each stage takes the type the previous stage returns. No state is
' kept, and failures from any stage propagate unchanged.
Imports DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.Parameter

Namespace V20toV32.Admin
  ''' <summary>
  ''' Administrator.CIPFilteringConverter の概要の説明です
  ''' </summary>
  Public Class CIPFiltering
    ''' <summary>
    ''' V20とV23とV30のAdministrator.CIPFilteringから
    ''' V32のAdministrator.CIPFilteringへ変換します。
    ''' </summary>
    ''' <param name="source">変換元データ</param>
    ''' <param name="dest">変換先データ</param>
    ''' <returns>変換したデータ</returns>
    ''' <remarks>変換した項目のインスタンスは新しく生成されます。</remarks>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Network.CIPFiltering

      ' Both intermediate stages receive Nothing as destination and build new objects; the inner
      ' V20toV23 result feeds V23toV30.
      Dim objV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering = DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertItem(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertItem(source, Nothing), Nothing)
      ' Only the V30toV32 stage gets the caller's dest, passed ByRef so an object it assigns is
      ' seen by the caller.
      Return DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V30toV32.Admin.CIPFiltering.ConvertItem(objV30, dest)

    End Function

#Region "ConvertList"
    ''' <summary>
    ''' V20とV23とV30のAdministrator.Parameter.CFilteringAddressRangeから
    ''' V32のAdministrator.Parameter.CFilteringAddressRangeへ変換します。
    ''' </summary>
    ''' <param name="source">変換元データ</param>
    ''' <returns>変換したデータ</returns>
    ''' <remarks>変換した項目のインスタンスは新しく生成されます。</remarks>
    Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
      ' objv23 is declared with the V30 range type: it holds the output of the V20toV23 stage
      ' after it has passed through V23toV30.
      Dim objv23 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange = DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertList(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertList(source))
      ' No destination is involved, so the result is whatever the V30toV32 converter builds.
      Return DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V30toV32.Admin.CIPFiltering.ConvertList(objv23)

    End Function
#End Region
  End Class
End Namespace
