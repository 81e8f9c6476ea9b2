' Converts V51 group entries into V72 CGroupAbbr objects. The list overload calls the item
' overload once per entry, keeping source order. The item overload applies defaults, then copies
' each field explicitly, including the AbbrNoList and ReferLicence members.
Imports DRADEVIO.bt.psa.v4.DataObjectV72

Namespace V51toV72.Address
    Public Class CGroupAbbr
        ''' <summary>
        ''' 一括変換インターフェース
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal sourceList As DataObjectV51.Device.Address.CGroupAbbrCollection) As DataObjectV72.Device.Address.CGroupAbbrCollection
            ' An empty source yields an empty collection.
            Dim destCollection As New Device.Address.CGroupAbbrCollection()
            For Each item As DataObjectV51.Device.Address.CGroupAbbr In sourceList
                Dim group As Device.Address.CGroupAbbr = Convert(item)

                destCollection.Add(group)
            Next

            Return destCollection
        End Function

        Public Shared Function Convert(ByVal source As DataObjectV51.Device.Address.CGroupAbbr) As DataObjectV72.Device.Address.CGroupAbbr

            Dim dest As Device.Address.CGroupAbbr = New Device.Address.CGroupAbbr()
            ' Defaults go on first, so members not copied below keep their default values.
            dest.SetDefault(True)
            dest.GroupAbbrNo = source.GroupAbbrNo
            dest.Name = source.Name
            dest.SendGroup = source.SendGroup
            ' A new list is built and filled string by string, so the destination never holds the
            ' source's list object.
            dest.AbbrNoList = New Device.Address.Parameter.CAbbrNoList()
            For Each item As String In source.AbbrNoList
                dest.AbbrNoList.Add(item)
            Next

            dest.Model = source.Model

            ' All three ReferLicence values are taken from the source here, unlike
            ' CAbbr.ConvertItem, which fixes UseReferLicence and ReferGroupNo.
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence

            ' EditFlag is mapped last through GetEditFlag.
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            Return dest
        End Function
    End Class
End Namespace
