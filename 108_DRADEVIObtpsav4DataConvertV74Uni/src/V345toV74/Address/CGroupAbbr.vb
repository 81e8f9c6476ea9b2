' Converts V345 group-abbreviation entries, and lists of them, into their V74 counterparts. The
' list overload walks the source in order and calls the single-item overload once per entry, so
' the result has the same count and order. The single-item overload starts from a defaulted V74
' object and copies each field by hand, finishing with the edit flag mapped by
' Common.CCommon.GetEditFlag.
Imports CTransferByReflection = DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V345toV74.Common.CTransferByReflection

Namespace V345toV74.Address

    Public Class CGroupAbbr
        '''<summary>
        '''
        '''   [Convert]
        '''    Convert DataObjectV345.Device.Address. to DataObjectV74.Device.Address.
        ''' </summary>
        ''' <param name="sourceList">[in] Object from</param>
        ''' <returns>[out] </returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal sourceList As DataObjectV345.Device.Address.CGroupAbbrCollection) As DataObjectV74.Device.Address.CGroupAbbrCollection
            Dim ret As New DataObjectV74.Device.Address.CGroupAbbrCollection

            ' An empty source list gives an empty V74 collection, not Nothing.
            For Each sAbbr As DataObjectV345.Device.Address.CGroupAbbr In sourceList
                ret.Add(Convert(sAbbr))
            Next

            Return ret

        End Function

        '''<summary>
        '''
        '''   [Convert]
        '''    Convert DataObjectV345.Device.Address. to DataObjectV74.Device.Address.
        ''' </summary>
        ''' <param name="source">[in] Object from</param>
        ''' <returns>[out] </returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal source As DataObjectV345.Device.Address.CGroupAbbr) As DataObjectV74.Device.Address.CGroupAbbr
            Dim dest As New DataObjectV74.Device.Address.CGroupAbbr
            dest.SetDefault(True)
            dest.GroupAbbrNo = source.GroupAbbrNo
            dest.Name = source.Name
            dest.SendGroup = source.SendGroup

            ' A new V74 list is created and filled one string at a time, so the result never holds
            ' the source's list object.
            dest.AbbrNoList = New DataObjectV74.Device.Address.Parameter.CAbbrNoList
            For Each item As String In source.AbbrNoList
                dest.AbbrNoList.Add(item)
            Next

            dest.Model = source.Model
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence

            '== Finish ==
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            Return dest
        End Function

    End Class
End Namespace
