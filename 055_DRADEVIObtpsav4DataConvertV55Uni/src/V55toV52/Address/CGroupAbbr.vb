' Converts V55 group address entries, singly or as a collection, into V52 entries by explicit
' field assignment. The collection overload calls the single-item overload for each source entry
' in order. The single-item overload starts from a defaulted V52 object, copies the group number,
' name, send group, member list, model and reference licence, and finally derives EditFlag through
' CCommon.GetEditFlag.
Imports xmlSerialization = System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV55

Namespace V55toV52.Address
#Region "CGroupAbbr"
    Public Class CGroupAbbr
        Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV55.Device.Address.CGroupAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV52.Device.Address.CGroupAbbrCollection

            Dim result As New DRADEVIO.bt.psa.v4.DataObjectV52.Device.Address.CGroupAbbrCollection

            For Each target As DRADEVIO.bt.psa.v4.DataObjectV55.Device.Address.CGroupAbbr In sourceList

                result.Add(Convert(target))

            Next

            Return result

        End Function
        Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV55.Device.Address.CGroupAbbr) As DRADEVIO.bt.psa.v4.DataObjectV52.Device.Address.CGroupAbbr

            Dim result As New DRADEVIO.bt.psa.v4.DataObjectV52.Device.Address.CGroupAbbr

            result.SetDefault(True)

            '------------参照------------
            result.GroupAbbrNo = source.GroupAbbrNo
            result.Name = source.Name
            result.SendGroup = source.SendGroup
            ' A new AbbrNoList is built and filled with each source number in order, so the V52
            ' entry holds its own list object, separate from the V55 one.
            result.AbbrNoList = New DRADEVIO.bt.psa.v4.DataObjectV52.Device.Address.Parameter.CAbbrNoList
            For Each targetParam As String In source.AbbrNoList
                result.AbbrNoList.Add(targetParam)
            Next

            result.Model = source.Model
            ' Unlike CAbbr.ConvertItem, all three ReferLicence values are taken from the source
            ' here.
            result.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
            result.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            result.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence

            result.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            Return result

        End Function

    End Class
#End Region

End Namespace
