' Builds DataObjectV74 CGroupAbbr entries from DataObjectV612 ones, one entry or a whole
' collection at a time. The collection overload fills a new collection by calling the single-item
' overload for each source entry in order. The result therefore has the same count and order as
' the source, and an empty source gives an empty result. Each entry starts from SetDefault(True),
' receives its fields by explicit assignment, and gets its EditFlag last through
' CCommon.GetEditFlag.
Imports DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V612toV74.Common

Namespace V612toV74.Address
    Public Class CGroupAbbr

#Region "Public Method"
        ''' <summary>
        ''' Convert Group Abbr Collection to 6.9.
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal sourceList As DataObjectV612.Device.Address.CGroupAbbrCollection) As DataObjectV74.Device.Address.CGroupAbbrCollection
            Dim dest As New DataObjectV74.Device.Address.CGroupAbbrCollection
            For Each source As DataObjectV612.Device.Address.CGroupAbbr In sourceList
                dest.Add(Convert(source))
            Next
            Return dest
        End Function
        ''' <summary>
        ''' Convert Group Abbr to 6.9.
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal source As DataObjectV612.Device.Address.CGroupAbbr) As DataObjectV74.Device.Address.CGroupAbbr
            Dim dest As New DataObjectV74.Device.Address.CGroupAbbr()
            dest.SetDefault(True)

            dest.GroupAbbrNo = source.GroupAbbrNo
            dest.Name = source.Name
            dest.SendGroup = source.SendGroup

            ' A new list replaces the default one, so the converted entry never shares the
            ' source's list object. Numbers are appended in source order, and an empty source list
            ' gives an empty list.
            dest.AbbrNoList = New DataObjectV74.Device.Address.Parameter.CAbbrNoList()
            For Each abbrNo As String In source.AbbrNoList
                dest.AbbrNoList.Add(abbrNo)
            Next abbrNo

            dest.Model = source.Model

            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence

            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)
            Return dest
        End Function
#End Region


    End Class
End Namespace
