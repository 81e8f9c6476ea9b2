' Converts V63 group-dial entries into V611 ones, singly or as a whole collection, by resetting
' each new object to defaults and then copying its fields by hand. The collection overload keeps
' every entry in source order, and each entry's edit flag is mapped through CCommon.GetEditFlag.
Imports DRADEVIO.bt.psa.v4.DataObjectV63.Device.Common
Namespace V63toV611.Address
    Public Class CGroupAbbr


        Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV63.Device.Address.CGroupAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address.CGroupAbbrCollection
            Dim item As DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address.CGroupAbbr

            Convert = New DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address.CGroupAbbrCollection

            For Each sourceItem As DRADEVIO.bt.psa.v4.DataObjectV63.Device.Address.CGroupAbbr In sourceList
                item = Address.CGroupAbbr.Convert(sourceItem)
                Convert.Add(item)

            Next
        End Function
        ''' <summary>
        ''' Writes the source's reference-licence values into the ReferLicence object that the
        ''' freshly defaulted entry already holds. All three reference-licence values come from the
        ''' source, unlike the address conversion, which fixes the mode and group.
        ''' </summary>
        Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV63.Device.Address.CGroupAbbr) As DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address.CGroupAbbr
            Dim sourceItem As String

            Convert = New DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address.CGroupAbbr
            Convert.SetDefault(True)
            ' 選択項目
            Convert.GroupAbbrNo = source.GroupAbbrNo
            Convert.Name = source.Name
            Convert.SendGroup = source.SendGroup
            ' 値域
            Convert.AbbrNoList = New DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address.Parameter.CAbbrNoList
            For Each sourceItem In source.AbbrNoList
                Convert.AbbrNoList.Add(sourceItem)
            Next
            Convert.Model = source.Model

            Convert.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
            Convert.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            Convert.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence

            Convert.EditFlag = DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V63toV611.Common.CCommon.GetEditFlag(source.EditFlag)
        End Function

    End Class
End Namespace
