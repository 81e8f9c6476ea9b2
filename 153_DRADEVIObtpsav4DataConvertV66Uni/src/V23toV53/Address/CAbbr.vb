' Converts CAbbr address data from V23 straight to V53 by chaining two library converters: the V23
' to V30 one, then the V30 to V53 one in DataConvertV66. Each method first turns the V23 input
' into a V30 intermediate that is used only inside the call. It then hands that intermediate to
' the second stage, which is the only stage that sees the caller's destination.
Imports DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Address


Namespace V23toV53.Address
Public Class CAbbr

    ''' <summary>簡易宛先コレクション</summary>
    ''' <param name="sourceList">コピー元</param>
    ''' <remarks></remarks>
    Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbrCollection


        ' The intermediate V30 collection lives only for the length of this call.
        Dim _list As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection
        _list = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(sourceList)

        ' The V53 collection returned is the one produced by the second stage.
        Return DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V30toV53.Address.CAbbr.CreateCollection(_list)

    End Function

    ''' <summary>簡易宛先コレクション</summary>
    ''' <param name="sourceList">コピー元</param>
    ''' <param name="destList">コピー先</param>
    ''' <param name="intStartIndex">宛先リストのコピー先開始位置</param>
    ''' <returns>次のコピー開始位置</returns>
    ''' <remarks></remarks>
    Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection, _
            ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbrCollection, _
            ByVal intStartIndex As Integer) As Integer


        ' The whole source is converted to V30 up front. The second stage then moves it into
        ' destList from intStartIndex and returns the next start index.
        Dim sourceListV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(sourceList)
        Return DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V30toV53.Address.CAbbr.MoveCollection(sourceListV30, destList, intStartIndex)

    End Function

    ''' <summary>
    ''' オブジェクト変換処理
    ''' </summary>
    ''' <param name="source"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbr, _
                                                 ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbr) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbr


        Dim sourceV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr

        ' CType(Nothing, ...) gives a typed null, so the call binds to the CAbbr form of
        ' ConvertItem. A cast expression passed to a ByRef parameter becomes a temporary, so any
        ' dest the library sets is dropped and only the return value is kept.
        sourceV30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.ConvertItem(source, CType(Nothing, DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr))

        ' The caller's ByRef dest is used only in this second stage.
        Return DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V30toV53.Address.CAbbr.ConvertItem(sourceV30, dest)
    End Function
End Class
End Namespace
