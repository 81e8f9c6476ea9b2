Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address
Imports v2Address = DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address
Imports v3Address = DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address
'【解説】V53 TO V23の変換クラス
Namespace V53toV23.Address

    ''' <summary>
    ''' 短縮コード
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAbbr

        ''' <summary>
        ''' 短縮コードコレクション
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As CAbbrCollection) As v2Address.CAbbrCollection
            'V3.0のアドレス短縮コードへ変換
            Dim V30Abbr As v3Address.CAbbrCollection = UnityToUnity.V53toV30.Address.CAbbr.CreateCollection(sourceList)

            ' The V3.0 collection is handed straight on, and the V2.3 collection is returned
            ' without further change.
            Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.CreateCollection(V30Abbr)
        End Function

        ''' <summary>
        ''' 短縮コードコレクション
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <param name="destList"></param>
        ''' <param name="intStartIndex"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function MoveCollection(ByVal sourceList As CAbbrCollection, _
                                                        ByRef destList As v2Address.CAbbrCollection, _
                                                        ByVal intStartIndex As Integer) As Integer
            'V3.0のアドレス短縮コードへ変換
            Dim V30Abbr As v3Address.CAbbrCollection = UnityToUnity.V53toV30.Address.CAbbr.CreateCollection(sourceList)

            ' Moving into destList from intStartIndex happens only at this step, and the Integer
            ' returned is whatever the V3.0-to-V2.3 MoveCollection returns.
            Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.MoveCollection(V30Abbr, destList, intStartIndex)
        End Function


        ''' <summary>
        ''' 短縮コードの変換
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbr, ByRef dest As v2Address.CAbbr) As v2Address.CAbbr
            ' sOkChk holds the same reference as source, not a copy, so no check or change takes
            ' place here.
            Dim sOkChk As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbr = source
            'V3.0アドレス短縮コードへ変換
            Dim V30Avv As v3Address.CAbbr = UnityToUnity.V53toV30.Address.CAbbr.ConvertItem(sOkChk, Nothing)

            ' dest is passed through ByRef to this final step only; the V3.0 step received
            ' Nothing.
            Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.ConvertItem(V30Avv, dest)
        End Function

    End Class
End Namespace
