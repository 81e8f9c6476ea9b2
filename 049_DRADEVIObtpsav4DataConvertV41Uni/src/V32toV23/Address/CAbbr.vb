' Converts CAbbr settings and their collections from V3.2 form to V2.3 form in two hops of the
' V4.1 converter, V3.2 to V3.0 and then V3.0 to V2.3. The second hop's result is handed back
' unchanged. The class converts nothing itself and keeps no state. The first hop must run first,
' because its V3.0 output is the second hop's input.
Namespace V32toV23.Address

    ''' <summary>
    ''' 短縮設定情報のV3.2形式オブジェクトからV2.3形式へ変換するクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAbbr

#Region "短縮設定情報コレクションに対する処理"

        ''' <summary>
        ''' 短縮設定情報コレクションのV3.2形式オブジェクトから、V2.3形式のオブジェクトを作成
        ''' </summary>
        ''' <param name="sourceList">変換元の短縮設定情報コレクション</param>
        ''' <returns>変換後の短縮設定情報コレクション</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CAbbrCollection) _
                                        As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection

            ' The V3.0 collection returned by the inner call exists only as an argument and is
            ' never handed to the caller.
            Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V30toV23.Address.CAbbr.CreateCollection( _
                   DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V32toV30.Address.CAbbr.CreateCollection(sourceList))

        End Function

        ''' <summary>
        ''' 短縮設定情報コレクションのV3.2形式オブジェクトを、V2.3形式のオブジェクトコレクションへ移し変え
        ''' </summary>
        ''' <param name="sourceList">変換元の短縮設定情報コレクション</param>
        ''' <param name="destList">変換後の短縮設定情報コレクション</param>
        ''' <param name="intStartIndex">変換元の短縮設定情報コレクションの移し変え開始インデックス</param>
        ''' <returns>変換後の短縮設定情報コレクションの移し変え開始インデックス</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CAbbrCollection, _
                                                                ByRef destList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection, _
                                                    ByVal intStartIndex As Integer) As Integer

            ' The source is converted as a whole before the move. destList and intStartIndex
            ' therefore apply to the V3.0 collection handed to the second hop, and that hop's
            ' Integer result is returned.
            Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V30toV23.Address.CAbbr.MoveCollection( _
                   DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V32toV30.Address.CAbbr.CreateCollection(sourceList), destList, intStartIndex)

        End Function

#End Region 'コレクションに対する処理

#Region "短縮設定情報"

        ''' <summary>
        ''' 短縮設定情報のV3.2形式オブジェクトから、V2.3形式のオブジェクトを作成
        ''' </summary>
        ''' <param name="source">変換元のアドレス帳情報</param>
        ''' <param name="dest">変換後のアドレス帳情報</param>
        ''' <returns>変換後のアドレス帳情報</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CAbbr, _
                                                     ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbr) _
                                                     As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbr

            ' The first hop gets Nothing as its destination. The caller's ByRef dest goes only to
            ' the V3.0-to-V2.3 hop, so any object that hop assigns to it reaches the caller's
            ' variable.
            Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V30toV23.Address.CAbbr.ConvertItem( _
                   DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V32toV30.Address.CAbbr.ConvertItem(source, Nothing), dest)

        End Function

#End Region 'アイテムに対する処理

    End Class

End Namespace
