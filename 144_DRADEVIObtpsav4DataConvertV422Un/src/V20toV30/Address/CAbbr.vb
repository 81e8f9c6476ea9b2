' Converts abbreviated-address data from V20 objects to V30 objects in two hops: first with the
' V20toV23 converter into V23 objects, then with the V23toV30 converter. Each method only chains
' those two calls, keeps no state, and returns the second call's result.
Imports DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V20toV30.Address
Imports SrcV20 = DRADEVIO.bt.psa.v2.DataObject
Imports MidV23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports DstV30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports ConvToV23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23
Imports ConvToV30 = DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V23toV30

Namespace V20toV30.Address
    Public Class CAbbr

#Region " Shared メソッド一覧 "

        ''' <summary>
        ''' 短縮宛先コレクションを変換して新しいコレクションを返す</summary>
        ''' <param name="sourceList">変換元の短縮コレクション</param>
        ''' <returns>変換先の短縮コレクション</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As SrcV20.Device.Address.CAbbrCollection) As DstV30.Device.Address.CAbbrCollection

            ' The V23 collection is built only as a carrier between the two converters and is not
            ' kept.
            Dim convV23 As MidV23.Device.Address.CAbbrCollection = ConvToV23.Address.CAbbr.CreateCollection(sourceList)
            Return ConvToV30.Address.CAbbr.CreateCollection(convV23)

        End Function

        ''' <summary>
        ''' 短縮宛先コレクション (旧) の内容を短縮宛先コレクションにコピー
        ''' </summary>
        ''' <param name="sourceList">変換元の短縮コレクション</param>
        ''' <param name="destList">変換先の短縮コレクション</param>
        ''' <param name="intStartIndex">sourceList の開始位置インデックス</param>
        ''' <returns>成功・失敗フラグ</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As SrcV20.Device.Address.CAbbrCollection, ByRef destList As DstV30.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            Dim convV23 As MidV23.Device.Address.CAbbrCollection = ConvToV23.Address.CAbbr.CreateCollection(sourceList)
            ' The whole source list is converted before intStartIndex is used. The index is
            ' therefore applied to the V23 collection by the second step, and that step's success
            ' or failure value is returned as is.
            Return ConvToV30.Address.CAbbr.MoveCollection(convV23, destList, intStartIndex)
        End Function

        ''' <summary>
        ''' 短縮宛先の値を移送する
        ''' </summary>
        ''' <param name="source">変換元の短縮宛先情報</param>
        ''' <param name="dest">変換先の短縮宛先情報</param>
        ''' <returns>変換先の短縮宛先情報</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As SrcV20.Device.Address.CAbbr, _
                                           ByRef dest As DstV30.Device.Address.CAbbr) As DstV30.Device.Address.CAbbr
            Dim convV23Source As MidV23.Device.Address.CAbbr
            ' The intermediate destination starts as Nothing. The value passed on is the V23
            ' call's return value, not this variable.
            Dim convV23Dest As MidV23.Device.Address.CAbbr = Nothing
            convV23Source = ConvToV23.Address.CAbbr.ConvertItem(source, convV23Dest)
            ' dest is handed straight to the second step, which produces the returned object.
            Return ConvToV30.Address.CAbbr.ConvertItem(convV23Source, dest)
        End Function

#End Region

    End Class


End Namespace
