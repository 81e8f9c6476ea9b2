' Converts CAbbr address entries and their collections from DataObjectV23 straight to
' DataObjectV41. Each call is delegated, with its arguments unchanged, to
' DataConvertV41.UnityToUnity.V23toV41.Address.CAbbr, and that result is returned. No
' DataObjectV30 stage is involved, unlike the V23toV40 converters, and the class holds no state. A
' whole list can become a new collection or be written into an existing one from a start index,
' and single entries can be converted on their own.
Imports DRADEVIO.bt.psa.v2

Namespace V23toV41.Address

#Region "UNITY_CONVERT"
    ''' -----------------------------------------------------------------------------
    ''' Project	 : V1
    ''' Class	 : CAbbr
    ''' 
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' 	短縮情報関連の変換
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' <history>
    ''' 	2008/09/10	Created
    ''' </history>
    ''' -----------------------------------------------------------------------------
#End Region
    Public Class CAbbr

#Region "メソッド"

#Region "短縮情報作成"

        ''' -----------------------------------------------------------------------------
        ''' <overloads>
        ''' </overloads>
        ''' <summary>
        '''     短縮情報(Abbr)の作成処理
        ''' </summary>
        ''' <param name="sourceList">変換前短縮情報(Abbr)</param>
        ''' <returns>
        '''     作成された短縮情報(Abbr)
        ''' </returns>
        ''' <remarks>
        ''' </remarks>
        ''' <history>
        ''' </history>
        ''' -----------------------------------------------------------------------------
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV23.Device.Address.CAbbrCollection) As DataObjectV41.Device.Address.CAbbrCollection

            Dim objRetAbbr As DataObjectV41.Device.Address.CAbbrCollection
            ' The new V41 collection, and any treatment of a Nothing or empty source, come
            ' entirely from the delegated converter; nothing is added here.
            objRetAbbr = DataConvertV41.UnityToUnity.V23toV41.Address.CAbbr.CreateCollection(sourceList)
            Return objRetAbbr

        End Function


        ''' -----------------------------------------------------------------------------
        ''' <overloads>
        ''' </overloads>
        ''' <summary>
        '''     短縮情報(Abbr)の移送処理
        ''' </summary>
        ''' <param name="sourceList">移送前短縮情報(Abbr)</param>
        ''' <param name="destList">移送先短縮情報(Abbr)</param>
        ''' <param name="intStartIndex">移送開始位置</param>
        ''' <returns>
        '''     移送後のインデックスを設定する
        ''' </returns>
        ''' <remarks>
        ''' </remarks>
        ''' <history>
        ''' </history>
        ''' -----------------------------------------------------------------------------       
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV23.Device.Address.CAbbrCollection, ByRef destList As DataObjectV41.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer

            Dim objRetAbbrInfo As Integer

            ' sourceList, the caller's destList and intStartIndex are passed on as received.
            ' destList is ByRef, so a collection the delegate assigns through a ByRef parameter of
            ' its own replaces the caller's. The returned index is passed back without adjustment.
            objRetAbbrInfo = DataConvertV41.UnityToUnity.V23toV41.Address.CAbbr.MoveCollection(sourceList, destList, intStartIndex)
            Return objRetAbbrInfo
        End Function

#End Region

#Region "アイテム情報クラス変換"

        ''' -----------------------------------------------------------------------------
        ''' <overloads>
        ''' </overloads>
        ''' <summary>
        '''     アイテム情報クラス(Abbr)の新旧変換処理
        ''' </summary>
        ''' <param name="source">変換前アイテム情報クラス(Abbr)</param>
        ''' <returns>
        '''     変換後の短縮情報クラス(Abbr)
        ''' </returns>
        ''' <remarks>
        '''     目的地情報クラス(Abbr)の新旧を変換する
        ''' </remarks>
        ''' <history>
        ''' </history>
        ''' -----------------------------------------------------------------------------
        Public Shared Function ConvertItem(ByVal source As DataObjectV23.Device.Address.CAbbr, ByRef dest As DataObjectV41.Device.Address.CAbbr) As DataObjectV41.Device.Address.CAbbr

            Dim objRetAbbr As DataObjectV41.Device.Address.CAbbr
            ' The caller's dest goes straight to the single conversion step; unlike the V23toV40
            ' converters, no intermediate stage sits in between.
            objRetAbbr = DataConvertV41.UnityToUnity.V23toV41.Address.CAbbr.ConvertItem(source, dest)
            Return objRetAbbr
        End Function

#End Region

#End Region


    End Class
End Namespace
