' Converts V53 group-abbreviation records into newly built V50 records, either one at a time or as
' a whole collection. The collection overload walks the source in order and hands each element to
' the single-item overload, so the output keeps the input's order and count. Each V50 record gets
' SetDefault(True) first and then the listed fields are copied over it; any member not assigned
' here keeps whatever SetDefault left.
Imports CTransferByReflection = DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V53toV50.Common.CTransferByReflection
Imports DataObjectV50_Address_CAbbrNoList = DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.Parameter.CAbbrNoList

Namespace V53toV50.Address
    Public Class CGroupAbbr
        Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CGroupAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CGroupAbbrCollection
            Dim destList As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CGroupAbbrCollection = New DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CGroupAbbrCollection()
            For Each [source] As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CGroupAbbr In sourceList
                destList.Add(Convert([source]))
            Next
            Return destList
        End Function

        Public Shared Function Convert(ByVal [source] As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CGroupAbbr) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CGroupAbbr
            Dim [dest] As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CGroupAbbr = New DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CGroupAbbr()
            ' Called before the copies so that every assignment below takes precedence over what
            ' it sets.
            [dest].SetDefault(True)
            [dest].GroupAbbrNo = [source].GroupAbbrNo
            [dest].Name = [source].Name
            'CrossNumber changed not to be transferred.
            [dest].SendGroup = [source].SendGroup
            ' The V50 number list is rebuilt and filled string by string instead of reusing the
            ' V53 list object; an empty source list gives an empty V50 list.
            [dest].AbbrNoList = New DataObjectV50_Address_CAbbrNoList()
            For Each item As String In [source].AbbrNoList
                [dest].AbbrNoList.Add(item)
            Next
            [dest].Model = [source].Model
            [dest].ReferLicence.ReferGroupNo = [source].ReferLicence.ReferGroupNo
            [dest].ReferLicence.ReferPossibleLevel = [source].ReferLicence.ReferPossibleLevel
            [dest].ReferLicence.UseReferLicence = [source].ReferLicence.UseReferLicence
            ' The edit state is translated between the two versions' enum types by
            ' CCommon.GetEditFlag, not cast.
            [dest].EditFlag = Common.CCommon.GetEditFlag([source].EditFlag)

            Return [dest]
        End Function
    End Class
End Namespace
