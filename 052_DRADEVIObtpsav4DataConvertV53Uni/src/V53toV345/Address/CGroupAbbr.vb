' Converts CGroupAbbr entries from the V53 data objects into V345 ones. The collection overload
' creates a new V345 collection and passes each source element, in order, through the single-item
' overload. That overload starts from a defaulted destination and copies the scalar members. It
' rebuilds the AbbrNoList one string at a time, writes the reference licence values into the
' destination's existing ReferLicence object, and maps the edit flag through CCommon.GetEditFlag.
Imports DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V53toV345.Common

Namespace V53toV345.Address
    Public Class CGroupAbbr

#Region "Methods"

        ''' <summary>
        ''' DataObjectV53.Device.Address.CGroupAbbrCollection to DataObjectV345.Device.Address.CGroupAbbrCollection
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal sourceList As DataObjectV53.Device.Address.CGroupAbbrCollection) As DataObjectV345.Device.Address.CGroupAbbrCollection

            ' An empty source gives an empty but non-null collection; sourceList must not be
            ' Nothing, since For Each over Nothing throws, and CConvertDevice checks for this
            ' before calling.
            Dim newList As New DataObjectV345.Device.Address.CGroupAbbrCollection
            For Each source As DataObjectV53.Device.Address.CGroupAbbr In sourceList
                newList.Add(Convert(source))
            Next
            Return newList

        End Function

        ''' <summary>
        ''' DataObjectV53.Device.Address.CGroupAbbr to DataObjectV345.Device.Address.CGroupAbbr
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal source As DataObjectV53.Device.Address.CGroupAbbr) As DataObjectV345.Device.Address.CGroupAbbr

            Dim dest As New DataObjectV345.Device.Address.CGroupAbbr
            ' The destination is defaulted first, so any member not assigned below keeps the value
            ' that SetDefault gave it.
            dest.SetDefault(True)

            dest.GroupAbbrNo = source.GroupAbbrNo
            dest.Name = source.Name
            dest.SendGroup = source.SendGroup

            ' A fresh list replaces whatever SetDefault left, so the destination holds exactly the
            ' source's numbers in source order, with no defaults mixed in.
            dest.AbbrNoList = New DataObjectV345.Device.Address.Parameter.CAbbrNoList
            For Each item As String In source.AbbrNoList
                dest.AbbrNoList.Add(item)
            Next

            dest.Model = source.Model
            ' ReferLicence is filled member by member rather than replaced, so the destination's
            ' ReferLicence object must already exist after construction and SetDefault.
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence

            '編集フラグ更新
            dest.EditFlag() = CCommon.GetEditFlag(source.EditFlag)

            Return dest

        End Function

#End Region

    End Class
End Namespace
