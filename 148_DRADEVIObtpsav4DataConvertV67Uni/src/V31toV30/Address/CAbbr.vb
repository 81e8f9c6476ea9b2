' Converts address-abbreviation entries from v3.1 to v3.0 data objects by two routes.
' CreateCollection, MoveCollection and ConvertItem pass their arguments unchanged to the V31toV30
' CAbbr of the v3.1 conversion library and return its result. The Convert overloads instead build
' the v3.0 objects here. The collection overload calls the item overload for each entry, and the
' item overload fills a defaulted object through CTransferByReflection and then maps the edit
' flag.
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common
Imports DRADEVIO.bt.psa.v2.Common.CEnumeratedDefine.DataObject

Namespace V31toV30.Address
    Public Class CAbbr

#Region "v3.1 → v3.0"

        ''' <summary>
        ''' CAbbrCollectionデータをV31→V30に変換します
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbrCollection) As CAbbrCollection

            ' The result comes entirely from the v3.1 library; this method adds no logic of its
            ' own.
            Return DRADEVIO.bt.psa.v3.DataConvertV31.UnityToUnity.V31toV30.Address.CAbbr.CreateCollection(sourceList)
        End Function

        ''' <summary>
        ''' CAbbrCollectionデータをV31→V30に移し変えます
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <param name="destList"></param>
        ''' <param name="intStartIndex"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbrCollection, ByRef destList As CAbbrCollection, ByVal intStartIndex As Integer) As Integer

            Return DRADEVIO.bt.psa.v3.DataConvertV31.UnityToUnity.V31toV30.Address.CAbbr.MoveCollection(sourceList, destList, intStartIndex)
        End Function

        ''' <summary>
        ''' CAbbrクラスデータをV31→V30に変換します
        ''' </summary>
        ''' <param name="source">変換元オブジェクト</param>
        ''' <param name="dest">変換後オブジェクト</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbr, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr

            Return DRADEVIO.bt.psa.v3.DataConvertV31.UnityToUnity.V31toV30.Address.CAbbr.ConvertItem(source, dest)
        End Function

#End Region

#Region "v3.1 → v3.0"

        ''' <summary>
        ''' Abbr(V31)CollectionデータをAbbr(V30)Collectionに変換します
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection
            Dim destList As New DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection

            ' sourceListの件数分ループ
            For Each bufSource As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbr In sourceList
                ' One new v3.0 object is made per source entry, in source order, so the result has
                ' as many entries as sourceList.
                destList.Add(Convert(bufSource))
            Next

            Return destList
        End Function

        ''' <summary>
        ''' CAbbrデータ(V31)をCAbbr(v30)に変換します
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbr) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr
            Dim dest As New DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr
            ' Defaults are applied before the transfer, so properties the transfer sets take the
            ' source values and only the rest keep their defaults.
            dest.SetDefault(True)

            ' oi refers to the same instance as dest, so values Transfer writes into that instance
            ' are seen through dest.
            Dim oi As Object = dest
            ' The edit flag is set after the transfer, so the v3.0 value mapped by GetEditFlag
            ' replaces whatever Transfer put in EditFlag.
            CTransferByReflection.Transfer(source, oi)

            'EditFlagの変換
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            'v30で新規もしくは変更されたプロパティはデフォルト値が入る

            Return dest
        End Function

#End Region

    End Class

End Namespace
