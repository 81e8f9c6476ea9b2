' Converts V74 group speed-dial entries to V34 ones, either one group at a time or a whole
' collection in source order with nothing filtered out.
Namespace V74toV34.Address
    ''' <summary>Convert class from Model. </summary>
    Public Class CGroupAbbr

        Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address.CGroupAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.CGroupAbbrCollection

            Dim destCollection As DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.CGroupAbbrCollection = New DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.CGroupAbbrCollection
            Dim item As DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address.CGroupAbbr

            For Each item In sourceList
                destCollection.Add(Convert(item))
            Next item

            Return destCollection
        End Function

        ''' <summary>
        ''' Starts from V34 defaults, then copies the number, name, send group, model and licence
        ''' fields one by one. AbbrNoList gets a new list filled with the same strings in order, so
        ''' the result does not share the source list. EditFlag is mapped through GetEditFlag, not
        ''' copied.
        ''' </summary>
        Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address.CGroupAbbr) As DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.CGroupAbbr

            Dim result As DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.CGroupAbbr = New DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.CGroupAbbr

            result.SetDefault(True)

            result.GroupAbbrNo = source.GroupAbbrNo
            result.Name = source.Name
            result.SendGroup = source.SendGroup

            result.AbbrNoList = New DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.Parameter.CAbbrNoList
            Dim abbrItem As String
            For Each abbrItem In source.AbbrNoList
                result.AbbrNoList.Add(abbrItem)
            Next

            result.Model = source.Model
            ' ReferLicence is written into rather than replaced, so it must already exist after
            ' construction and SetDefault. All three licence fields come from the source, whereas
            ' the speed-dial conversion fixes two of them.
            result.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
            result.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            result.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence

            result.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            Return result
        End Function
    End Class

End Namespace
