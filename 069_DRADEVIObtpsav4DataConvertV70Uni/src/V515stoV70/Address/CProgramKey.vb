Imports DRADEVIO.bt.psa.v4.CommonAPI.v612
Imports DRADEVIO.bt.psa.v4.DataObjectV515s
Imports DRADEVIO.bt.psa.v4.DataObjectV70
Imports V515s = DRADEVIO.bt.psa.v4.DataObjectV515s
Imports V70 = DRADEVIO.bt.psa.v4.DataObjectV70
Namespace V515stoV70.Address
    ''' <summary>
    ''' Converts program keys by reflection. The collection keeps every source item in source order,
    ''' with no filtering.
    ''' </summary>
    Public Class CProgramKey
        ''' <summary>
        '''  CollectionをConvertする
        ''' </summary>
        ''' <param name="sourceList">V515stoV515s形式のＣollection</param>
        ''' <returns>V70形式のＣollection</returns>
        ''' <remarks>Converterの呼び出し時に呼ばれる
        '''          Collectionの件数分呼んでおく</remarks>
        Public Shared Function Convert(ByVal sourceList As DataObjectV515s.Device.Address.CProgramKeyCollection) As DataObjectV70.Device.Address.CProgramKeyCollection
            Dim dest As New V70.Device.Address.CProgramKeyCollection
            For Each element As V515s.Device.Address.CProgramKey In sourceList
                dest.Add(Convert(element))
            Next
            Return dest
        End Function

        ''' <summary>
        '''  変換処理
        ''' </summary>
        ''' <param name="source">V515stoV515s形式のＣollection</param>
        ''' <returns>V70形式のＣollection</returns>
        ''' <remarks>CollectionをConvertする時に呼ばれる</remarks>
        Public Shared Function Convert(ByVal source As DataObjectV515s.Device.Address.CProgramKey) As DataObjectV70.Device.Address.CProgramKey
            Dim dest As New DataObjectV70.Device.Address.CProgramKey
            ' Defaults come first so members the transfer does not set keep V70 default values.
            ' EditFlag is then overwritten with the mapped value.
            dest.SetDefault(True)
            'Tranfer
            CTransferByReflection.Transfer(source, CObj(dest))
            dest.EditFlag = V515stoV70.Common.CCommon.GetEditFlag(source.EditFlag)
            Return dest
        End Function

    End Class
End Namespace
