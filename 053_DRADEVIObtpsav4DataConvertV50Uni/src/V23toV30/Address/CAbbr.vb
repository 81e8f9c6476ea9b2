' Exposes the V23-to-V30 abbreviation conversions under this project's V23toV30.Address namespace.
' Each method forwards its arguments unchanged to the same-named method of the v3 converter and
' returns its result.
Namespace V23toV30.Address
    ''' <summary>
    ''' CAbbrコレクションクラス(DataConvertV23to30)
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAbbr

#Region "Checkin追加関数(V50専用追加分)"

        ''' <summary> V50追加時　「Checkin」　と同等の動作を行う為の関数</summary>
        ''' <param name="sourceList">コピー元オブジェクト</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection
            ' Forwards the whole V23 collection in one call and returns the new V30 collection
            ' without checking or changing it.
            Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(sourceList)
        End Function

        ''' <summary> V50追加時　「Checkin」　と同等の動作を行う為の関数</summary>
        ''' <param name="sourceList">コピー元コレクション</param>
        ''' <param name="destList">受け渡し先コレクション</param>
        ''' <param name="intStartIndex">コピー開始インデックス</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection, _
                                               ByRef destList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection, _
                                               ByVal intStartIndex As Integer) As Integer
            ' Both destList and intStartIndex are passed through as given. Because destList is
            ' ByRef at both levels, any replacement made by the v3 method reaches the caller, and
            ' its integer result comes back unchanged.
            Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.MoveCollection(sourceList, destList, intStartIndex)
        End Function

        ''' <summary> V50追加時　「Checkin」　と同等の動作を行う為の関数</summary>
        ''' <param name="source">コピー元オブジェクト</param>
        ''' <param name="dest">受け渡し先オブジェクト</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbr, _
                                          ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr
            ' The ByRef dest is forwarded directly, so the caller's variable reflects whatever the
            ' v3 ConvertItem assigns to it.
            Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.ConvertItem(source, dest)
        End Function

#End Region

    End Class
End Namespace
