' Converts V62 CGroupAbbr entries into new V71 objects, one per source entry and in source order,
' copying each field explicitly rather than through reflection.
Namespace V62toV71.Address
    Public Class CGroupAbbr

        Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address.CGroupAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.CGroupAbbrCollection

            Dim rtnList As New DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.CGroupAbbrCollection

            For Each buff As DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address.CGroupAbbr In sourceList
                rtnList.Add(Convert(buff))
            Next

            Return rtnList

        End Function

        ''' <summary>
        ''' Starts from SetDefault(True) defaults and copies each field. AbbrNoList is rebuilt as a
        ''' new list with the same strings in the same order, so an empty source list gives an empty
        ''' one. All three ReferLicence values are copied as they are; ReferLicence itself is
        ''' written into, so SetDefault must leave it non-Nothing.
        ''' </summary>
        Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address.CGroupAbbr) As DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.CGroupAbbr
            Dim rtnObj As New DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.CGroupAbbr
            rtnObj.SetDefault(True)

            rtnObj.GroupAbbrNo = source.GroupAbbrNo
            rtnObj.Name = source.Name
            rtnObj.SendGroup = source.SendGroup

            rtnObj.AbbrNoList = New DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.Parameter.CAbbrNoList
            For Each buff As String In source.AbbrNoList
                rtnObj.AbbrNoList.Add(buff)
            Next

            rtnObj.Model = source.Model

            rtnObj.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
            rtnObj.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            rtnObj.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence

            rtnObj.EditFlag = DataConvertV71.UnityToUnity.V62toV71.Common.CCommon.GetEditFlag(source.EditFlag)

            Return rtnObj
        End Function

    End Class
End Namespace
