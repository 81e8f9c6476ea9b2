' Converts v5.1 IP-filtering settings and filtering address ranges down to v2.0. Each conversion
' passes the data through v3.0 and v2.3 using the existing single-step converters. Intermediate
' objects are newly created at each stage. Only the final v2.3 to v2.0 call receives the caller's
' destination.
Imports DRADEVIO.bt.psa.v4

Namespace v51toV20.Admin

   ''' <summary>
   '''   v5.1⇒v2.0.変換を行うクラス
   ''' </summary>
   ''' <remarks></remarks>
   Public Class CIPFiltering

      ''' <summary>
      ''' Commonデータを変換します。
      ''' </summary>
      ''' <param name="source">変換元Commonデータ</param>
      ''' <param name="dest">変換先Commonデータ</param>
      ''' <returns>変換される Commonデータ</returns>
      ''' <remarks></remarks>
      Public Shared Function ConvertItem(ByVal source As DataObjectV51.Device.AdminSetting.Network.CIPFiltering, _
                                         ByRef dest As v2.DataObject.Device.AdminSetting.Network.CIPFiltering) As v2.DataObject.Device.AdminSetting.Network.CIPFiltering

         ' The v3.0 and v2.3 stages are built from Nothing, so only the final step fills the
         ' caller's dest.
         Dim convDataV30 As v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering
         Dim convDataV23 As v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering

         '1段目の変換 Dataｵﾌﾞｼﾞｪｸﾄv5.1  ⇒ Dataｵﾌﾞｼﾞｪｸﾄv3.0
         convDataV30 = v51toV30.Admin.CIPFiltering.ConvertItem(source, Nothing)

         '2段目の変換 Dataｵﾌﾞｼﾞｪｸﾄv3.0  ⇒ Dataｵﾌﾞｼﾞｪｸﾄv2.3 
         convDataV23 = V30toV23.Admin.CIPFiltering.ConvertItem(convDataV30, Nothing)

         '3段目の変換 Dataｵﾌﾞｼﾞｪｸﾄv2.3  ⇒ Dataｵﾌﾞｼﾞｪｸﾄv2.0
         Return v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertItem(convDataV23, dest)

      End Function


      ''' <summary>
      ''' IPフィルタリング情報のリストを変換します。
      ''' </summary>
      ''' <param name="sourceList"></param>
      ''' <returns></returns>
      Public Shared Function ConvertList(ByVal sourceList As DataObjectV51.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

         ' The v5.1 to v3.0 range is passed directly into the v3.0 to v2.3 conversion, and only
         ' the v2.3 result is kept.
         Dim convDataV23 As v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
         Dim convDataV20 As v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

         '1段目の変換 v5.1  ⇒ v3.0 ⇒ DataオブジェクトV2.3に変換
         convDataV23 = V30toV23.Admin.CIPFiltering.ConvertList(v51toV30.Admin.CIPFiltering.ConvertList(sourceList))

         '2段目の変換 DataオブジェクトV2.3 ⇒DataオブジェクトV2.0に変換
         convDataV20 = v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertList(convDataV23)

         ' Returns the range object produced by the v2.3 to v2.0 conversion.
         Return convDataV20

      End Function

   End Class


End Namespace
