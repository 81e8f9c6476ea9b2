' Converts address-book group entries from V55 to V51 data objects, either a whole list or one
' entry at a time, by copying each field explicitly onto a defaulted V51 object.
Namespace V55toV51.Address
    ''' <summary>
    ''' クラス変換抽象クラス
    ''' </summary>
    Public Class CGroupAbbr
        ''' <summary>
        ''' DataObject〜リスト変換関数
        ''' </summary>
        ''' <param name = "sourceList">変換前DataObjectコレクション</param>
        ''' <returns>変換後DataObjectコレクション</returns>
        Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV55.Device.Address.CGroupAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address.CGroupAbbrCollection

            Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address.CGroupAbbrCollection()
            ' Every entry is converted with no filtering, and the output keeps the source order.
            For Each source As DRADEVIO.bt.psa.v4.DataObjectV55.Device.Address.CGroupAbbr In sourceList
                destList.Add(CGroupAbbr.Convert(source))
            Next
            Return destList
        End Function

        ''' <summary>
        ''' リスト〜DataObject変換関数
        ''' </summary>
        ''' <param name = "sourceList">変換前（情報）</param>
        ''' <param name = "e">変換後（情報）</param>
        ''' <returns>DataObject</returns>
        Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV55.Device.Address.CGroupAbbr) As DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address.CGroupAbbr
            Dim dest As DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address.CGroupAbbr
            dest = New DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address.CGroupAbbr()
            dest.SetDefault(True)

            dest.GroupAbbrNo = source.GroupAbbrNo
            dest.Name = source.Name
            dest.SendGroup = source.SendGroup
            ' A new list is built and each abbreviation number string is added in source order, so
            ' the V51 entry does not share the V55 list object.
            dest.AbbrNoList = New DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address.Parameter.CAbbrNoList()
            For Each sourceAbbrNo As String In source.AbbrNoList
                dest.AbbrNoList.Add(sourceAbbrNo)
            Next
            dest.Model = source.Model
            ' All three ReferLicence values are copied from the source here, whereas
            ' CAbbr.ConvertItem sets UseReferLicence and ReferGroupNo to fixed values.
            ' dest.ReferLicence is written into, not created, so it must already exist after
            ' SetDefault.
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence
            dest.EditFlag = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V55toV51.Common.CCommon.GetEditFlag(source.EditFlag)

            Return dest
        End Function
    End Class

End Namespace
