Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity
Imports DRADEVIO.bt.psa.v4.DataConvertV61.UnityToUnity.V30toV61.Address
Imports DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Address

Namespace V23toV61.Address

    ''' <summary>
    '''    電話帳情報を重要情報へ変換します
    ''' </summary>
    ''' <remarks>新規作成 CAbbr.vb</remarks>
    Public Class CAbbr

        '''----------------------------------------------------------------------------
        '''	<summary>
        '''       短縮番号(個人)のコレクションへ変換します
        '''	</summary>
        '''	<param name="sourceList">短縮番号(個人)のコレクション</param>
        '''	<returns>短縮番号(個人)のコレクション</returns>
        '''----------------------------------------------------------------------------
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV23.Device.Address.CAbbrCollection) As DataObjectV61.Device.Address.CAbbrCollection
            ' The inner V23toV30 call builds a whole V3.0 collection, which the V30toV61 stage
            ' then turns into the returned V6.1 collection.
            Return (V30toV61.Address.CAbbr.CreateCollection(V23toV30.Address.CAbbr.CreateCollection(sourceList)))
        End Function

        '''----------------------------------------------------------------------------
        '''	<summary>
        '''       既存のコレクションへコレクションを移動する
        '''	</summary>
        '''	<param name="sourceList">変換元オブジェクト</param>
        '''	<param name="destList">変換先オブジェクト(移送先)</param>
        ''' <param name="intStartIndex">挿入先の位置</param>
        ''' <returns>挿入したオブジェクトのIndex</returns>
        '''----------------------------------------------------------------------------
        Public Shared Function MoveCollection( _
                        ByVal sourceList As DataObjectV23.Device.Address.CAbbrCollection, _
                        ByRef destList As DataObjectV61.Device.Address.CAbbrCollection, _
                        ByVal intStartIndex As Integer) As Integer

            ' pSourceList names the V3.0 intermediate explicitly. The full source list is
            ' converted before any item is inserted into destList.
            Dim pSourceList As DataObjectV30.Device.Address.CAbbrCollection = V23toV30.Address.CAbbr.CreateCollection(sourceList)
            ' Insertion position and the returned Integer come entirely from the V30toV61
            ' MoveCollection; destList is passed ByRef straight through.
            Return V30toV61.Address.CAbbr.MoveCollection(pSourceList, destList, intStartIndex)
        End Function

        '''----------------------------------------------------------------------------
        '''	<summary>
        '''       短縮番号(個人)へ変換します
        '''	</summary>
        '''	<param name="source">短縮番号(個人)</param>
        ''' <param name="dest">変換先オブジェクト</param>
        '''	<returns>短縮番号(個人)情報</returns>
        '''----------------------------------------------------------------------------
        Public Shared Function ConvertItem(ByVal source As DataObjectV23.Device.Address.CAbbr, _
                                           ByRef dest As DataObjectV61.Device.Address.CAbbr) As DataObjectV61.Device.Address.CAbbr
            ' The V2.3 entry is converted to V3.0 with Nothing as destination, so only its return
            ' value carries data forward. The ByRef dest is given only to the V30toV61 stage.
            Return V30toV61.Address.CAbbr.ConvertItem(V23toV30.Address.CAbbr.ConvertItem(source, Nothing), dest)
        End Function

    End Class

End Namespace
