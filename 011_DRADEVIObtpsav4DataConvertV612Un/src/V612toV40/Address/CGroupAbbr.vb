' Converts group abbreviation entries from V612 to V40 data objects, either one at a time or as a
' whole collection kept in source order. Each entry starts as a defaulted V40 object and has its
' fields copied explicitly. The AbbrNoList members are added again into a new list, and EditFlag
' is mapped through Common.CCommon.GetEditFlag.
Namespace V612toV40.Address
    Public Class CGroupAbbr
        ''' <summary>
        ''' Convert CGroupAbbrCollection(V612) to CGroupAbbrCollection(V40) 
        ''' </summary>
        Public Overloads Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.CGroupAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.CGroupAbbrCollection

            Dim outputList As New DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.CGroupAbbrCollection

            For Each itemX As DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.CGroupAbbr In sourceList

                outputList.Add(Convert(itemX))

            Next

            Return outputList

        End Function

        ''' <summary>
        ''' Convert CGroupAbbr(V612) to CGroupAbbr(V40)
        ''' </summary>
        Public Overloads Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.CGroupAbbr) As DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.CGroupAbbr
            Dim output As New DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.CGroupAbbr
            output.SetDefault(True)

            output.GroupAbbrNo = source.GroupAbbrNo
            output.Name = source.Name
            output.SendGroup = source.SendGroup

            ' A new list is created, so the V40 entry does not share the source's list object. An
            ' empty source list gives an empty list.
            output.AbbrNoList = New DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.Parameter.CAbbrNoList
            For Each item As String In source.AbbrNoList
                output.AbbrNoList.Add(item)
            Next

            output.Model = source.Model
            ' Unlike CAbbr, all three ReferLicence fields are copied from the source. They are
            ' written into the ReferLicence object that output already holds.
            output.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
            output.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            output.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence

            output.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            Return output
        End Function
    End Class
End Namespace
