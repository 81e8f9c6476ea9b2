Imports DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V63toV66.Common

Namespace V63toV66.Address
    ''' <summary>
    ''' Moves V63 group entries to V66. Every source entry is converted, and the source order is
    ''' kept.
    ''' </summary>
    Public Class CGroupAbbr

#Region "Convert(...)"
        ''' <summary>Convert CGroupAbbrCollection from V63 to V66</summary>
        ''' <param name="sourceList">Unity dataObject for V63. type V63.Address.CGroupAbbrCollection</param>
        ''' <returns>Unity dataOBject for V66. type CGroupAbbrCollection</returns> 
        ''' <remarks></remarks>
        Public Shared Function Convert( _
                ByVal sourceList As DataObjectV63.Device.Address.CGroupAbbrCollection) _
                            As DataObjectV66.Device.Address.CGroupAbbrCollection
            'create CGroupAbbrCollection V66
            Dim destList As DataObjectV66.Device.Address.CGroupAbbrCollection
            destList = New DataObjectV66.Device.Address.CGroupAbbrCollection

            ' Convert from V63 to V66.
            For Each cGroupAbbrV63 As DataObjectV63.Device.Address.CGroupAbbr In sourceList
                destList.Add(Convert(cGroupAbbrV63))
            Next 'cGroupAbbrV63

            Return destList

        End Function 'Convert

        ''' <summary>Convert CGroupAbbr from V63 to V66</summary>
        ''' <param name="source">Unity dataObject for V63. type V63.Address.CGroupAbbr</param>
        ''' <returns>Unity dataOBject for V66. type CGroupAbbr</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal source As DataObjectV63.Device.Address.CGroupAbbr) _
                            As DataObjectV66.Device.Address.CGroupAbbr
            'create CGroupAbbr V66
            Dim destGroupAbbr As DataObjectV66.Device.Address.CGroupAbbr
            destGroupAbbr = New DataObjectV66.Device.Address.CGroupAbbr

            'Set Default 
            destGroupAbbr.SetDefault(True)

            destGroupAbbr.GroupAbbrNo = source.GroupAbbrNo
            destGroupAbbr.Name = source.Name
            destGroupAbbr.SendGroup = source.SendGroup
            'Set AbbrNoList's Value
            destGroupAbbr.AbbrNoList = New DataObjectV66.Device.Address.Parameter.CAbbrNoList
            ' The member numbers are copied one by one in source order, with duplicates kept. An
            ' empty source list gives an empty list.
            For Each abbrNo As String In source.AbbrNoList
                destGroupAbbr.AbbrNoList.Add(abbrNo)
            Next
            destGroupAbbr.Model = source.Model
            'Set ReferLicrnce's Value
            destGroupAbbr.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
            destGroupAbbr.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            destGroupAbbr.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence

            ' Set last so the mapped flag is the one that stays.
            destGroupAbbr.EditFlag = CCommon.GetEditFlag(source.EditFlag)

            Return destGroupAbbr

        End Function  'Convert
#End Region 'Convert(...)

    End Class
End Namespace
