' Converts address-book abbreviation data from the V23 object model to V40 in two stages. Each
' method first runs the matching DataConvertV41 V23-to-V30 converter, then passes its V30 result
' to the UnityToUnity.V30toV40 converter of the same name. The V30 objects live only inside one
' call, and no state is kept between calls. The three methods cover building a new collection,
' moving entries into an existing list from a start index, and converting a single entry.
Imports DataObjectV23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports DataObjectV30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports DataObjectV34 = DRADEVIO.bt.psa.v3.DataObjectV34
Imports DataObjectV40 = DRADEVIO.bt.psa.v4.DataObjectV40
Imports DataObjectV41 = DRADEVIO.bt.psa.v4.DataObjectV41
Imports DataObjectCommon = DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common
Imports DataConvertV41 = DRADEVIO.bt.psa.v4.DataConvertV41


Namespace V23toV40.Address

    ''' --------------------------------------------------------------
    ''' <summary>
    ''' アドレス帳を変換するクラス
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' <history>
    ''' 	[Administrator]	2011/03/29	V41 Create
    ''' </history>
    ''' --------------------------------------------------------------
    Public Class CAbbr


        ''' --------------------------------------------------------------
        ''' <summary>
        ''' オブジェクトからオブジェクトへコンバートするメソッド
        ''' </summary>
        ''' <param name="sourceList">変換元</param>
        ''' <remarks>
        ''' </remarks>
        ''' <history>
        '''     [Administrator]	2011/03/29	V41 Create
        ''' </history>
        ''' --------------------------------------------------------------
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV23.Device.Address.CAbbrCollection) As DataObjectV40.Device.Address.CAbbrCollection

            Dim destList As DataObjectV40.Device.Address.CAbbrCollection
            ' Holds the V30 intermediate list, which is where the two stages meet. If either
            ' stage's collection type changes, the types here must change with it.
            Dim retList As DataObjectV30.Device.Address.CAbbrCollection

            ' Stage one turns the whole V23 list into a V30 collection. It must run first because
            ' the V30-to-V40 converter accepts only V30 objects.
            retList = DataConvertV41.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(sourceList)
            ' Stage two builds the V40 collection from the intermediate, and the caller receives
            ' exactly what this step returns.
            destList = UnityToUnity.V30toV40.Address.CAbbr.CreateCollection(retList)
            Return destList
        End Function

        ''' --------------------------------------------------------------
        ''' <summary>
        ''' オブジェクトからオブジェクトへコンバートするメソッド
        ''' </summary>
        ''' <param name="sourceList">変換元</param>
        ''' <param name="destList">変換先（戻り値）</param>
        ''' <remarks>
        ''' </remarks>
        ''' <history>
        '''     [Administrator]	2011/03/29	V41 Create
        ''' </history>
        ''' --------------------------------------------------------------
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV23.Device.Address.CAbbrCollection, ByRef destList As DataObjectV40.Device.Address.CAbbrCollection, _
                                              ByVal intStartIndex As Integer) As Integer

            ' Every entry of sourceList is converted here, whatever intStartIndex is. The index
            ' takes effect only when the converted V30 list is moved into destList.
            Dim retList As DataObjectV30.Device.Address.CAbbrCollection = DataConvertV41.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(sourceList)

            ' The integer result is returned unchanged from the V30-to-V40 MoveCollection.
            ' destList is handed to it as the caller's own ByRef variable.
            Return UnityToUnity.V30toV40.Address.CAbbr.MoveCollection(retList, destList, intStartIndex)
        End Function

        ''' --------------------------------------------------------------
        ''' <summary>
        ''' オブジェクトからオブジェクトへコンバートするメソッド
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">設定（戻り値）</param>
        ''' <remarks>
        ''' </remarks>
        ''' <history>
        '''     [Administrator]	2011/03/29	V41 Create
        ''' </history>
        ''' --------------------------------------------------------------
        Public Shared Function ConvertItem(ByVal source As DataObjectV23.Device.Address.CAbbr, ByRef dest As DataObjectV40.Device.Address.CAbbr) As DataObjectV40.Device.Address.CAbbr

            ' The inner call gets Nothing as its destination, so the V30 item passed on is
            ' whatever that call returns. Only the outer V30-to-V40 call sees the caller's dest.
            Return UnityToUnity.V30toV40.Address.CAbbr.ConvertItem(DataConvertV41.UnityToUnity.V23toV30.Address.CAbbr.ConvertItem(source, Nothing), dest)

        End Function

    End Class
End Namespace
