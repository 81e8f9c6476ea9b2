' Converts group abbreviation entries from the V53 data model to the V31 model. The collection
' overload walks the source in order and passes each entry to the single-item overload, so the
' output has the same count and order as the input. The single-item overload starts from a
' defaulted V31 object, copies the fields by hand, rebuilds the abbreviation number list and maps
' the edit flag through CCommon.GetEditFlag.
Imports V31 = DRADEVIO.bt.psa.v3.DataObjectV31
Imports V53 = DRADEVIO.bt.psa.v4.DataObjectV53
Imports DRADEVIO.bt.psa.v4.DataConvertV54.UnityToUnity.V53toV31.Common

Namespace V53toV31.Address
Public Class CGroupAbbr

    ''' <summary>
    ''' AddressInfo“`‚·‚é
    ''' </summary>
    ''' <param name="sourceList">AddressInfo“`Œ³‚·‚é</param>
    ''' <returns>AddressInfo</returns>
    ''' <remarks></remarks>
    Public Shared Function Convert(ByVal sourceList As V53.Device.Address.CGroupAbbrCollection) As V31.Device.Address.CGroupAbbrCollection

        Dim destList As New V31.Device.Address.CGroupAbbrCollection

        For Each item As V53.Device.Address.CGroupAbbr In sourceList
            destList.Add(Convert(item))

        Next

        Return destList
    End Function

    ''' <summary>
    ''' ’PˆÊ‚ÌƒRƒ“ƒo[ƒg
    ''' </summary>
    ''' <param name="source">“ü—Íƒf[ƒ^</param>
    ''' <returns>o—Íƒf[ƒ^</returns>
    ''' <remarks></remarks>
    Public Shared Function Convert(ByVal source As V53.Device.Address.CGroupAbbr) As V31.Device.Address.CGroupAbbr
        'Default’l•t‚«‚ÌV31newƒCƒ“ƒXƒ^ƒ“ƒX‚ð¶¬‚·‚é
        Dim dest As New V31.Device.Address.CGroupAbbr()
        ' Defaults are applied before any copy, so a V31 property that is not assigned below keeps
        ' whatever SetDefault gives it.
        dest.SetDefault(True)

        dest.GroupAbbrNo = source.GroupAbbrNo
        dest.Name = source.Name
        dest.SendGroup = source.SendGroup
        ' A new list is assigned instead of adding to the default one, so the result holds only
        ' the source's numbers, in source order.
        dest.AbbrNoList = New V31.Device.Address.Parameter.CAbbrNoList()
        For Each ano As String In source.AbbrNoList
            dest.AbbrNoList.Add(ano)
        Next
        dest.Model = source.Model
        ' ReferLicence is written into, not replaced, so both source and dest must already have
        ' one; a Nothing there throws.
        dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
        dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
        dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence

        dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)

        Return dest

    End Function


End Class
End Namespace
