' Converts V2 abbreviation data to V4.2.1 by chaining three converters in a fixed order: V2 to
' V2.3, V2.3 to V3.0, then the V30toV421 stage to V4.2.1. Each step's output is the next step's
' input, so a V2 object never goes to V4.2.1 in one step. A change in an intermediate format
' therefore affects all three entry points. Nothing is cached between calls.
Option Strict On

Imports DRADEVIO.bt.psa.v4.DataObjectV421.Device.Address
Imports V4DataObjectV421 = DRADEVIO.bt.psa.v4.DataObjectV421

Imports V2DataObject = DRADEVIO.bt.psa.v2.DataObject
Imports DataConvertV23 = DRADEVIO.bt.psa.v2.DataConvertV23

Imports V3DataObject = DRADEVIO.bt.psa.v3.DataObjectV30
Imports DataConvertV30 = DRADEVIO.bt.psa.v3.DataConvertV30


Namespace V20toV421.Address
    ''' <summary>
    ''' CAbbr構造体の変換を行います
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAbbr

        ''' <summary>
        ''' V4コレクションを作成する
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns>V4コレクション</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection( _
                                    ByVal sourceList As V2DataObject.Device.Address.CAbbrCollection) _
                                    As CAbbrCollection
            ' The innermost call runs first: the V2 list becomes a V2.3 collection, then a V3.0
            ' collection, and finally the new V4.2.1 collection that is returned.
            Dim v4Collection As CAbbrCollection = V30toV421.Address.CAbbr.CreateCollection( _
                    DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection( _
                    DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.CreateCollection(sourceList)))
            Return v4Collection
        End Function

        ''' <summary>
        ''' V4のCollectionにデータを移し変える
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <param name="destList"></param>
        ''' <param name="intStartIndex"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As V2DataObject.Device.Address.CAbbrCollection, _
                                       ByRef destList As V4DataObjectV421.Device.Address.CAbbrCollection, _
                                       ByVal intStartIndex As Integer) As Integer
            ' Only the first two stages build new intermediate collections; the caller's destList
            ' is touched only by the final stage.
            Dim v3Collection As V3DataObject.Device.Address.CAbbrCollection = _
                    DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection( _
                    DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.CreateCollection(sourceList))
            ' destList stays ByRef through to the V30toV421 stage, intStartIndex is passed as
            ' given, and that stage's Integer is returned unchanged.
            Return V30toV421.Address.CAbbr.MoveCollection(v3Collection, destList, intStartIndex)
        End Function

        ''' <summary>
        ''' V4の単体オブジェクトにデータを移し変える
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As V2DataObject.Device.Address.CAbbr, _
                                    ByRef dest As V4DataObjectV421.Device.Address.CAbbr) _
                                    As V4DataObjectV421.Device.Address.CAbbr
            Dim v2Obj As V2DataObject.Device.Address.CAbbr = source
            Dim v3Obj As V3DataObject.Device.Address.CAbbr
            ' Both intermediate conversions get Nothing as their destination, so each has no
            ' existing object to fill; only the final stage receives the caller's ByRef dest, and
            ' a rebinding there reaches the caller.
            v3Obj = DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.ConvertItem( _
                    DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.ConvertItem(v2Obj, Nothing), Nothing)
            Return V30toV421.Address.CAbbr.ConvertItem(v3Obj, dest)
        End Function
    End Class

End Namespace
