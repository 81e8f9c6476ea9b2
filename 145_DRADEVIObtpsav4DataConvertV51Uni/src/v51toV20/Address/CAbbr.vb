' Converts v5.1 abbreviated-address data down to v2.0 by chaining the existing converters: v5.1 to
' v3.0, then v3.0 to v2.3, then v2.3 to v2.0. Collection creation, collection moves and
' single-item conversion each run the same chain. Only the last step writes into caller-supplied
' objects, and every intermediate result is newly built.
Imports DRADEVIO.bt.psa.v4

Namespace v51toV20.Address

   ''' <summary>
   '''   v5.1⇒v2.0.変換を行うクラス
   ''' </summary>
   ''' <remarks></remarks>
   Public Class CAbbr

      ''' <summary>
      ''' Commonコレクションを作成します。
      ''' </summary>
      ''' <param name="sourceList">変換元データ</param>
      ''' <returns></returns>
      Public Shared Function CreateCollection(ByVal sourceList As DataObjectV51.Device.Address.CAbbrCollection) As v2.DataObject.Device.Address.CAbbrCollection

         ' The v5.1 to v3.0 collection is fed straight into the v3.0 to v2.3 conversion without
         ' being stored; only the v2.3 stage is kept.
         Dim convDataV23 As v2.DataObjectV23.Device.Address.CAbbrCollection
         Dim convDataV20 As v2.DataObject.Device.Address.CAbbrCollection

         '1段目の変換 
         convDataV23 = V30toV23.Address.CAbbr.CreateCollection(v51toV30.Address.CAbbr.CreateCollection(sourceList))

         '2段目の変換 Dataｵﾌﾞｼﾞｪｸﾄv2.3  ⇒ Dataｵﾌﾞｼﾞｪｸﾄv2.0
         convDataV20 = v2.DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.CreateCollection(convDataV23)

         ' Returns a new v2.0 collection built by the final step.
         Return convDataV20

      End Function

      ''' <summary>
      ''' Commonコレクションを移動します。
      ''' </summary>
      ''' <param name="sourceList">変換元データ</param>
      ''' <param name="destList">格納先コレクション</param>
      ''' <param name="intStartIndex">開始インデックス</param>
      ''' <returns></returns>
      Public Shared Function MoveCollection(ByVal sourceList As DataObjectV51.Device.Address.CAbbrCollection, _
                                            ByRef destList As v2.DataObject.Device.Address.CAbbrCollection, _
                                            ByVal intStartIndex As Integer) As Integer

         ' The whole source is converted to v2.3 first, then the move into destList, and its count
         ' result, are left entirely to the v2.3 to v2.0 MoveCollection.
         Dim convDataV23 As v2.DataObjectV23.Device.Address.CAbbrCollection

         '1段目の変換 
         convDataV23 = V30toV23.Address.CAbbr.CreateCollection(v51toV30.Address.CAbbr.CreateCollection(sourceList))

         '2段目の変換
         Return v2.DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.MoveCollection(convDataV23, destList, intStartIndex)


      End Function


      ''' <summary>
      ''' Commonデータを変換します。
      ''' </summary>
      ''' <param name="source">変換元Commonデータ</param>
      ''' <param name="dest">変換先Commonデータ</param>
      ''' <returns>変換される Commonデータ</returns>
      ''' <remarks></remarks>
      Public Shared Function ConvertItem(ByVal source As DataObjectV51.Device.Address.CAbbr, _
                                         ByRef dest As v2.DataObject.Device.Address.CAbbr) As v2.DataObject.Device.Address.CAbbr

         ' Intermediate v3.0 and v2.3 objects are created with Nothing as the destination, so only
         ' the final step fills the caller's dest; that dest is ByRef and is passed on to it.
         Dim convDataV30 As v3.DataObjectV30.Device.Address.CAbbr
         Dim convDataV23 As v2.DataObjectV23.Device.Address.CAbbr

         '1段目の変換 Dataｵﾌﾞｼﾞｪｸﾄv5.1  ⇒ Dataｵﾌﾞｼﾞｪｸﾄv3.0
         convDataV30 = v51toV30.Address.CAbbr.ConvertItem(source, Nothing)

         '2段目の変換 Dataｵﾌﾞｼﾞｪｸﾄv3.0  ⇒ Dataｵﾌﾞｼﾞｪｸﾄv2.3
         convDataV23 = V30toV23.Address.CAbbr.ConvertItem(convDataV30, Nothing)

         '3段目の変換 Dataｵﾌﾞｼﾞｪｸﾄv2.3  ⇒ Dataｵﾌﾞｼﾞｪｸﾄv2.0
         Return v2.DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.ConvertItem(convDataV23, dest)

      End Function


   End Class


End Namespace
