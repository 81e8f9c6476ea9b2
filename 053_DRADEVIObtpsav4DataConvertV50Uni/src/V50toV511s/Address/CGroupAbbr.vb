' Converts V50 group abbreviation entries to V511s, one at a time or as a whole collection, by
' starting each target from defaults and copying its fields explicitly. Unlike the abbreviation
' converter, the licence settings are copied from the source as they are.
Imports DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Common

Namespace V50toV511s.Address

    Public Class CGroupAbbr

        Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CGroupAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Address.CGroupAbbrCollection

            Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Address.CGroupAbbrCollection()

            For Each item As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CGroupAbbr In sourceList
                destList.Add(Convert(item))
            Next

            Return destList

        End Function

        Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CGroupAbbr) As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Address.CGroupAbbr

            Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Address.CGroupAbbr()

            dest.SetDefault(True)

            dest.GroupAbbrNo = source.GroupAbbrNo
            dest.Name = source.Name
            dest.SendGroup = source.SendGroup

            ' The member list is replaced with a new one instead of appended to, so whatever
            ' SetDefault put there is dropped. The result holds the source's numbers in their
            ' original order, duplicates included.
            dest.AbbrNoList = New DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Address.Parameter.CAbbrNoList()

            For Each item As String In source.AbbrNoList
                dest.AbbrNoList.Add(item)
            Next

            'for Unity
            dest.Model = source.Model
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence


            ' EditFlag goes through Common.CCommon.GetEditFlag rather than being copied.
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            Return dest

        End Function

    End Class

End Namespace
