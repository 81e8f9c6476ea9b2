Imports SrcCGroupAbbr = DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address.CGroupAbbr
Imports SrcCGroupAbbrCollection = DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address.CGroupAbbrCollection
Imports DstCGroupAbbr = DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address.CGroupAbbr
Imports DstCGroupAbbrCollection = DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address.CGroupAbbrCollection
Imports DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V74toV65.Common.CCommon

Namespace V74toV65.Address
    ''' <summary>
    ''' Converts V74 group entries to V65 one for one; no entry is filtered out.
    ''' </summary>
    Public Class CGroupAbbr

#Region "Convert Object Convert many object function"
        ''' <summary>
        '''  Create v65 Group Address Abraviation List From v69 Data
        ''' </summary>
        ''' <param name="sourceList">Group Address Abraviation List V74. <see cref="SrcCGroupAbbrCollection"/></param>
        ''' <returns>Group Address Abraviation List V65. <see cref="DstCGroupAbbrCollection"/></returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal sourceList As SrcCGroupAbbrCollection) As DstCGroupAbbrCollection
            Dim destList As New DstCGroupAbbrCollection
            ' Loop 1
            For Each item As SrcCGroupAbbr In sourceList
                destList.Add(Convert(item))
            Next
            Return destList
        End Function

        ''' <summary>
        '''  Create v65 Group Address Abraviation List From v69 Data
        ''' </summary>
        ''' <param name="source">Group Address Abraviation List V74. <see cref="SrcCGroupAbbr"/></param>
        ''' <returns>Group Address Abraviation List V65. <see cref="DstCGroupAbbr"/></returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal source As SrcCGroupAbbr) As DstCGroupAbbr
            Dim dest As New DstCGroupAbbr
            dest.SetDefault(True)
            With dest
                .GroupAbbrNo = source.GroupAbbrNo
                .Name = source.Name
                .SendGroup = source.SendGroup

                ' A fresh list replaces whatever SetDefault put there. Only the source numbers
                ' remain, in source order, with duplicates kept.
                .AbbrNoList = New DataObjectV65.Device.Address.Parameter.CAbbrNoList
                Dim No As String
                For Each No In source.AbbrNoList
                    dest.AbbrNoList.Add(No)
                Next

                .Model = source.Model
                ' All three ReferLicence values are copied unchanged, unlike CAbbr, which forces
                ' the use and group values.
                .ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence

                .EditFlag = GetEditFlag(source.EditFlag)
            End With
            Return dest

        End Function
#End Region
    End Class
End Namespace
