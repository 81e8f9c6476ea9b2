' Converts address-book abbreviated entries from V32 objects down to V20 ones by chaining three
' existing step converters: V32 to V30, V30 to V23, then V23 to V20. Each method here only routes
' data through that chain, and the final V23-to-V20 step decides how the V20 result is built or
' filled.
Namespace V32toV20.Address
    ''' <summary>
    ''' アドレス帳_短縮先クラス
    ''' </summary>
    Public Class CAbbr

        ''' <summary>
        ''' 最新のPSAオブジェクトをコピー生成します(コレクション)
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CAbbrCollection) _
                                                        As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection
            ' The two inner steps produce new V30 and then V23 collections, and only the V23 one
            ' is handed to the final step.
            Dim beforeList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V30toV23.Address.CAbbr.CreateCollection(DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V32toV30.Address.CAbbr.CreateCollection(sourceList))

            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.CreateCollection(beforeList)
        End Function

        ''' <summary>
        ''' コレクションの移し変えを行います
        ''' </summary>
        ''' <returns>保存件数</returns>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CAbbrCollection, _
                                              ByRef destList As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection, _
                                              ByVal intStartIndex As Integer) As Integer
            ' The whole source list is converted to V23 before anything else happens;
            ' intStartIndex and destList are used only by the final MoveCollection, whose saved
            ' count is returned unchanged.
            Dim beforeList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V30toV23.Address.CAbbr.CreateCollection(DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V32toV30.Address.CAbbr.CreateCollection(sourceList))

            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.MoveCollection(beforeList, destList, intStartIndex)
        End Function

        ''' <summary>
        ''' 最新のPSAオブジェクトをコピー生成します(要素)
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CAbbr, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbr) As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbr
            ' Intermediates are built new by passing Nothing as their dest, so only the last step
            ' receives the caller's dest, and because it is passed ByRef, any object that step
            ' assigns reaches the caller.
            Dim tempData As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr = DataConvertV41.UnityToUnity.V32toV30.Address.CAbbr.ConvertItem(source, Nothing)
            Dim beforeData As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbr = DataConvertV41.UnityToUnity.V30toV23.Address.CAbbr.ConvertItem(tempData, Nothing)

            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.ConvertItem(beforeData, dest)
        End Function

    End Class
End Namespace
