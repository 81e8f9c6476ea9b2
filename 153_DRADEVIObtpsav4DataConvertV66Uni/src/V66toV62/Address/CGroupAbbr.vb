' Converts V66 group entries to V62, either one at a time or as a whole collection, keeping every
' entry. Each V62 entry starts from defaults via SetDefault. It then takes its number, name, send
' group, member list, model and reference licence from the source, and its edit flag is mapped
' through CCommon.GetEditFlag.
Imports DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V66toV62.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common
Namespace V66toV62.Address
    Public Class CGroupAbbr

#Region "機種間コンバート　V62⇔V66"
        ''' <summary>
        ''' The result keeps the source's order and count, so an empty source gives an empty
        ''' collection.
        ''' </summary>
        Public Shared Function Convert(ByVal sourceList As DataObjectV66.Device.Address.CGroupAbbrCollection) As DataObjectV62.Device.Address.CGroupAbbrCollection
            Dim destList As New DataObjectV62.Device.Address.CGroupAbbrCollection

            For Each source As DataObjectV66.Device.Address.CGroupAbbr In sourceList
                destList.Add(Convert(source))
            Next

            Return destList
        End Function

        Public Shared Function Convert(ByVal source As DataObjectV66.Device.Address.CGroupAbbr) As DataObjectV62.Device.Address.CGroupAbbr
            Dim dest As New DataObjectV62.Device.Address.CGroupAbbr

            dest.SetDefault(True)
            dest.GroupAbbrNo = source.GroupAbbrNo
            dest.Name = source.Name
            dest.SendGroup = source.SendGroup

            ' A new list is created and filled item by item, so dest does not share the source's
            ' list object.
            dest.AbbrNoList = New DataObjectV62.Device.Address.Parameter.CAbbrNoList
            For Each item As String In source.AbbrNoList
                dest.AbbrNoList.Add(item)
            Next

            '2010-08-25
            'V66⇒V62
            dest.Model = source.Model

            ' All three licence values come from the source here, unlike CAbbr.ConvertItem, which
            ' fixes the use mode and the group number.
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence

            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)

            Return dest
        End Function

#End Region 'コンバート　V62⇔V66

    End Class
End Namespace
