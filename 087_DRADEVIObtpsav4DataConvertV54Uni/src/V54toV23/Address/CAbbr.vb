' Converts version 5.4 abbreviated-address data to version 2.3 in two stages. Each method first
' converts to version 3.0 with the V54toV30 converter, then passes that result to the v3 library's
' V30toV23 converter and returns what it produces. No field is mapped here, so any change to the
' mapping belongs in one of those two stages.
Imports V54 = DRADEVIO.bt.psa.v4.DataObjectV54
Imports V30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports V23 = DRADEVIO.bt.psa.v2.DataObjectV23

Namespace V54toV23.Address

    Public Class CAbbr

        ''' <summary>
        ''' The whole source list becomes a new 3.0 collection before the 2.3 conversion.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As V54.Device.Address.CAbbrCollection) As V23.Device.Address.CAbbrCollection
            Dim io As V30.Device.Address.CAbbrCollection = UnityToUnity.V54toV30.Address.CAbbr.CreateCollection(sourceList)
            Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.CreateCollection(io)
        End Function

        ''' <summary>
        ''' [機能    ]バージョン5.4の短縮宛先情報（Abbr）リストから
        ''' 　　　　　バージョン2.3の短縮宛先情報（Abbr）Listへ変換する。
        ''' </summary>
        ''' <param name="sourceList">[I,M]変換元の短縮宛先情報Listダータ</param>
        ''' <param name="destList">[I,M]変換先の短縮宛先情報Listダータ</param>
        ''' <param name="intStartIndex">[I,M]変換開始位置</param>
        ''' <remarks>
        ''' </remarks>
        Public Shared Function MoveCollection(ByVal sourceList As V54.Device.Address.CAbbrCollection, ByRef destList As V23.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            Dim io As V30.Device.Address.CAbbrCollection = UnityToUnity.V54toV30.Address.CAbbr.CreateCollection(sourceList)
            ' destList and intStartIndex are used only in the second stage, so the whole source
            ' list is converted to 3.0 before the move into destList starts.
            Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.MoveCollection(io, destList, intStartIndex)
        End Function

        ''' <summary>
        ''' [機能    ]バージョン5.4の短縮宛先情報（Abbr）項目から
        ''' 　　　　　バージョン2.3の短縮宛先情報（Abbr）項目へ変換する。
        ''' </summary>
        ''' <param name="source">[I,M]変換元の短縮宛先情報情報</param>
        ''' <param name="dest">[I,O]変換先の短縮宛先情報情報</param>
        ''' <remarks>
        ''' 1.バージョン3.0の短縮宛先情報へ変換する
        ''' 2.バージョン3.0の短縮宛先情報からバージョン2.3の短縮宛先情報へ変換し、返す
        ''' </remarks>
        Public Shared Function ConvertItem(ByVal source As V54.Device.Address.CAbbr, ByRef dest As V23.Device.Address.CAbbr) As V23.Device.Address.CAbbr
            ' The 3.0 intermediate is always a new object, and dest is passed only to the second
            ' stage.
            Dim io As V30.Device.Address.CAbbr = UnityToUnity.V54toV30.Address.CAbbr.ConvertItem(source, Nothing)
            Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.ConvertItem(io, dest)
        End Function
    End Class

End Namespace
