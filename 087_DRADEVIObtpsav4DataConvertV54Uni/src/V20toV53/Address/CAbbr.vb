' Converts abbreviated-address entries and collections from v2.0 to v5.3 by chaining the
' v2.0-to-v2.3, v2.3-to-v3.0 and v3.0-to-v5.3 CAbbr converters, with the innermost call running
' first. All three methods are Shared and keep no state, and only the last stage ever sees a
' caller-supplied destination or start index.
Namespace V20toV53.Address
    ''' <summary>
    ''' CAbbrクラス
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    Public Class CAbbr

#Region " 変換 "


#Region " v20 -> v53 "

        ''' <summary>
        ''' CAbbrCollection変換処理(minimum set)
        ''' </summary>
        ''' <param name="sourceList">変換元コレクション</param>
        ''' <returns>変換先コレクション</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbrCollection
            ' The chain is fully nested, so each stage's collection is consumed by the next, and
            ' only the v5.3 collection from the last stage is returned.
            Return DRADEVIO.bt.psa.v4.DataConvertV54.UnityToUnity.V30toV53.Address.CAbbr.CreateCollection( _
                   DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection( _
            DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.CreateCollection(sourceList)))
        End Function

        ''' <summary>
        ''' CAbbrCollection変換処理()
        ''' </summary>
        ''' <param name="sourceList">変換元コレクション</param>
        ''' <param name="destList">設定先コレクション</param>
        ''' <param name="intStartIndex">開始インデックス</param>
        ''' <returns>次のインデックス</returns>
        ''' <remarks>移送レジストレーション処理失敗による中断をサポート</remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection, _
                                               ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbrCollection, _
                                                ByVal intStartIndex As Integer) As Integer

            ' The whole source collection is lifted to v3.0 on each call, whatever intStartIndex
            ' is; only the final stage works from that index.
            Dim temp30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection = _
            DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection( _
            DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.CreateCollection(sourceList))

            ' The ByRef destList and intStartIndex are forwarded to the v3.0-to-v5.3 stage, and
            ' the Integer it returns is passed back unchanged.
            Return DRADEVIO.bt.psa.v4.DataConvertV54.UnityToUnity.V30toV53.Address.CAbbr.MoveCollection( _
            temp30, destList, intStartIndex)
        End Function

        ''' <summary>
        ''' アドレスアイテム変換関数
        ''' </summary>
        ''' <param name="source">変換元のV2.0仕様アイテム</param>
        ''' <param name="dest">変換先のv5.3仕様アイテム</param>
        ''' <returns>アイテム返還換された新規アイテム</returns>
        ''' <remarks>
        ''' すでに変換後のアイテムが存在している場合は値の変換後、
        ''' そのアイテム返し、存在していない場合は、新規にインスタンスを生成して返す。
        ''' </remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbr, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbr) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbr
            ' The intermediate stages get Nothing as their destination; the caller's ByRef dest
            ' goes only to the v3.0-to-v5.3 stage, whose result is returned.
            Return DRADEVIO.bt.psa.v4.DataConvertV54.UnityToUnity.V30toV53.Address.CAbbr.ConvertItem( _
                    DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.ConvertItem( _
                    DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.ConvertItem(source, Nothing), Nothing), dest)
        End Function
#End Region

#End Region

    End Class
End Namespace
