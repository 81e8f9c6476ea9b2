' Converts V53 group abbreviated-address entries into V421 ones field by field. The collection
' overload passes each entry, in order, through the single-entry overload, so an empty source
' gives an empty collection.
Imports DRADEVIO.bt.psa.v4.DataObjectV421.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address
Namespace V53toV421.Address
    Public Class CGroupAbbr
        Public Shared Function Convert(ByVal sourceList As DataObjectV53.Device.Address.CGroupAbbrCollection) As DataObjectV421.Device.Address.CGroupAbbrCollection
            Dim destList = New DataObjectV421.Device.Address.CGroupAbbrCollection()

            For Each source As DataObjectV53.Device.Address.CGroupAbbr In sourceList
                destList.Add(Convert(source))
            Next

            Return destList
        End Function

        ''' <summary>
        ''' Starts from an entry defaulted by SetDefault(True), then copies each field explicitly.
        ''' AbbrNoList gets a fresh list holding the same strings in the same order. All three
        ''' ReferLicence fields come from the source, unlike CAbbr.ConvertItem, which fixes two of
        ''' them. The source AbbrNoList and ReferLicence must be non-Nothing.
        ''' </summary>
        Public Shared Function Convert(ByVal source As DataObjectV53.Device.Address.CGroupAbbr) As DataObjectV421.Device.Address.CGroupAbbr
            Dim dest As New DataObjectV421.Device.Address.CGroupAbbr()
            dest.SetDefault(True)

            dest.GroupAbbrNo = source.GroupAbbrNo
            dest.Name = source.Name
            dest.SendGroup = source.SendGroup

            dest.AbbrNoList = New DataObjectV421.Device.Address.Parameter.CAbbrNoList
            For Each strData As String In source.AbbrNoList
                dest.AbbrNoList.Add(strData)
            Next

            dest.Model = source.Model

            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence

            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            Return dest
        End Function
    End Class
End Namespace
