' Converts group-abbreviation entries from the V515s data objects into V70 objects. The collection
' overload builds a new V70 collection and passes each source entry, in order, to the single-entry
' overload, so the output keeps the input's count and order. The single-entry overload starts from
' V70 defaults and then copies the name, send group, abbreviation numbers, model, refer-licence
' values and a mapped edit flag.
Imports DRADEVIO.bt.psa.v4.DataObjectV515s
Imports DRADEVIO.bt.psa.v4.DataObjectV70
Imports V515s = DRADEVIO.bt.psa.v4.DataObjectV515s
Imports V70 = DRADEVIO.bt.psa.v4.DataObjectV70

Namespace V515stoV70.Address
    Public Class CGroupAbbr

        ''' <summary>
        '''  CollectionをConvertする
        ''' </summary>
        ''' <param name="sourceList">V515stoV520s形式のＣollection</param>
        ''' <returns>V520s形式のＣollection</returns>
        ''' <remarks>Converterの呼び出し時に呼ばれる
        '''          Collectionの件数分呼んでおく</remarks>
        Public Shared Function Convert(ByVal sourceList As DataObjectV515s.Device.Address.CGroupAbbrCollection) As DataObjectV70.Device.Address.CGroupAbbrCollection
            Dim dest As New V70.Device.Address.CGroupAbbrCollection
            For Each element As V515s.Device.Address.CGroupAbbr In sourceList
                dest.Add(Convert(element))
            Next
            Return dest
        End Function

        ''' <summary>
        '''  変換処理
        ''' </summary>
        ''' <param name="source">V515stoV515s形式のＣollection</param>
        ''' <returns>V520s形式のＣollection</returns>
        ''' <remarks>CollectionをConvertする時に呼ばれる</remarks>
        Public Shared Function Convert(ByVal source As DataObjectV515s.Device.Address.CGroupAbbr) As DataObjectV70.Device.Address.CGroupAbbr
            Dim dest As New DataObjectV70.Device.Address.CGroupAbbr
            ' Defaults are applied before any copying, so V70 members with no V515s counterpart
            ' keep their default values.
            dest.SetDefault(True)
            dest.GroupAbbrNo = source.GroupAbbrNo

            dest.Name = source.Name
            dest.SendGroup = source.SendGroup
            ' A new list is created and filled one number at a time, so the result does not share
            ' the source list object. An empty source list gives an empty V70 list.
            dest.AbbrNoList = New V70.Device.Address.Parameter.CAbbrNoList
            For Each strNo As String In source.AbbrNoList
                dest.AbbrNoList.Add(strNo)
            Next
            dest.Model = source.Model
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence
            dest.EditFlag = V515stoV70.Common.CCommon.GetEditFlag(source.EditFlag)
            Return dest
        End Function
    End Class
End Namespace
