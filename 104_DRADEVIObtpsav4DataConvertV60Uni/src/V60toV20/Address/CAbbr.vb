' Converts abbreviation data objects from the V60 layout to the V20 layout by chaining three
' one-step converters: V60toV30, then V30toV23, then V23toV20. The output of each step is the
' input of the next. The class holds no state, and every method is a shared pass-through, so the
' step converters decide how empty or missing input is handled. Only the last step sees the
' caller's destination or start index.
Imports DRADEVIO.bt.psa.v4.DataObjectV60.Device.Address
Imports DRADEVIO.bt.psa.v2.DataObject.Device.Address
Imports DRADEVIO.bt.psa.v4.DataConvertV60.UnityToUnity.V60toV30.Address
Imports DRADEVIO.bt.psa.v4.DataConvertV60.UnityToUnity.V30toV23.Address
Imports DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Address

Namespace V60toV20.Address
    '++++++++++++++++++++++++++++++++++++++
    '## 機能説明  : Abbreviationデータオブジェクトの変換クラス
    '
    '## 備考      :
    '++++++++++++++++++++++++++++++++++++++
    Public Class CAbbr

        '******************************************
        '機能      : CAbbrCollectionのマッピング
        '不変条件  : 
        '備考      : 
        '履歴      :
        '******************************************
        Public Overloads Shared Function CreateCollection(ByVal sourceList As bt.psa.v4.DataObjectV60.Device.Address.CAbbrCollection) As bt.psa.v2.DataObject.Device.Address.CAbbrCollection

            ' The V60toV30 and V30toV23 steps produce intermediate collections that the caller
            ' never sees; the collection returned is the one the V23toV20 step builds.
            Return bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.CreateCollection(V30toV23.Address.CAbbr.CreateCollection(V60toV30.Address.CAbbr.CreateCollection(sourceList)))

        End Function

        '******************************************
        '機能      : MoveCollectionのマッピング
        '不変条件  : 
        '備考      : 
        '履歴      :
        '******************************************
        Public Overloads Shared Function MoveCollection(ByVal sourceList As bt.psa.v4.DataObjectV60.Device.Address.CAbbrCollection, ByRef destList As bt.psa.v2.DataObject.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer

            ' Only the V23toV20 step writes into destList, starting at intStartIndex; the earlier
            ' steps just produce a V23 collection. The integer returned comes unchanged from the
            ' V23toV20 MoveCollection.
            Return bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.MoveCollection(V30toV23.Address.CAbbr.CreateCollection(V60toV30.Address.CAbbr.CreateCollection(sourceList)), destList, intStartIndex)

        End Function

        '******************************************
        '機能      : V60→V20の変換（プロパティを展開してのコピー）
        '不変条件  : 
        '備考      : 
        '履歴      :
        '******************************************
        Public Overloads Shared Function ConvertItem(ByVal source As bt.psa.v4.DataObjectV60.Device.Address.CAbbr, ByRef dest As bt.psa.v2.DataObject.Device.Address.CAbbr) As bt.psa.v2.DataObject.Device.Address.CAbbr

            ' The V60toV30 and V30toV23 steps get Nothing as their destination, so the caller's
            ' ByRef dest reaches only the last step.
            Return bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.ConvertItem(V30toV23.Address.CAbbr.ConvertItem(V60toV30.Address.CAbbr.ConvertItem(source, Nothing), Nothing), dest)

        End Function
    End Class
End Namespace
