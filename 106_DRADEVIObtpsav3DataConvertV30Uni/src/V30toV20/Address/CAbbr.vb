' Converts v3.0 address abbreviation data down to v2.0 by chaining two existing converters. Each
' method first calls the v3 package's V30toV23 converter to build a v2.3 intermediate. It then
' hands that intermediate to the v2 package's V23toV20 converter and returns the result. The v2.3
' objects live only inside one call, and the class keeps no state, so the shared methods can be
' called in any order.
Namespace V30toV20.Address

    Public Class CAbbr
        Public Sub New()
        End Sub

        '-------------------------------------------------------------------------------
        '   コレクションの生成
        '-------------------------------------------------------------------------------
        '戻り値				：変換されたコレクション
        '-------------------------------------------------------------------------------
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection

            ' Step one builds a new v2.3 collection from the whole source list; the second step
            ' reads only this intermediate, never sourceList itself.
            Dim tempDest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.CreateCollection(sourceList)

            CreateCollection = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.CreateCollection(tempDest)


        End Function

        '-------------------------------------------------------------------------------
        '   コレクションの移動
        '-------------------------------------------------------------------------------
        '成  功  時：変換されたアイテムの数
        '-------------------------------------------------------------------------------
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection, ByRef destList As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer

            ' Even for a move, the first step uses CreateCollection, so a fresh v2.3 collection
            ' holds every source item; intStartIndex is applied only when those items reach
            ' destList in the second step.
            Dim tempDest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.CreateCollection(sourceList)

            MoveCollection = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.MoveCollection(tempDest, destList, intStartIndex)

        End Function

        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbr) As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbr
            Dim tempSource As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr = source
            Dim tempDest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbr
            ' Starts as Nothing; the v2.3 object that is actually used is the first step's return
            ' value stored in tempDest.
            Dim tempWork As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbr = Nothing

            tempDest = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.ConvertItem(tempSource, tempWork)

            ' dest is passed on as the caller gave it; unlike the weekly timer converter, nothing
            ' is created here when it is Nothing, so that case is left to the V23toV20 converter.
            ConvertItem = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.ConvertItem(tempDest, dest)

        End Function

    End Class

End Namespace
