Imports _myNs = DRADEVIO.bt.psa.v4.DataConvertV67.UnityToUnity.V67toV422.Address

Namespace V67toV422.Address
    ''' <summary>
    ''' Convert object from CGroupAbbr (version 69) to CGroupAbbr
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CGroupAbbr
        '
        ' FUNCTION	:	Create a collection of CGroupAbbr
        '				Converting properties of CGroupAbbr (version 69) to CGroupAbbr
        '
        ' PARAM	LIST:		
        '				sourceList				-	(input) source of collection (version 69)			
        '	
        ' RETURN VALUE:	
        '						destList				-   Target of collection (version 422)
        Public Overloads Shared Function Convert(ByVal sourceList As DataObjectV67.Device.Address.CGroupAbbrCollection) As DataObjectV422.Device.Address.CGroupAbbrCollection
            ' Converts every entry in source order, so the result has the same count as the
            ' source.
            Dim destList As New DataObjectV422.Device.Address.CGroupAbbrCollection()
            For Each source As DataObjectV67.Device.Address.CGroupAbbr In sourceList
                destList.Add(Convert(source))
            Next
            Return destList
        End Function
        '
        ' FUNCTION	:	Create a CGroupAbbr
        '				Converting properties of CGroupAbbr (version 69) to CGroupAbbr
        '
        ' PARAM	LIST:		
        '				source				-	(input) Source (version 69)			
        '
        ' RETURN VALUE:	
        '				dest				-   Target (version 422)
        Public Overloads Shared Function Convert(ByVal source As DataObjectV67.Device.Address.CGroupAbbr) As DataObjectV422.Device.Address.CGroupAbbr
            ' Fields are copied by hand rather than by reflection. Defaults are applied first, so
            ' target properties not copied here keep their default values.
            Dim dest As New DataObjectV422.Device.Address.CGroupAbbr()
            dest.SetDefault(True)
            dest.GroupAbbrNo = source.GroupAbbrNo
            dest.Name = source.Name
            dest.SendGroup = source.SendGroup

            ' A new list receives each number in source order, so the target never shares the
            ' source's list object. An empty source list gives an empty target list.
            dest.AbbrNoList = New DataObjectV422.Device.Address.Parameter.CAbbrNoList()
            For Each strParam As String In source.AbbrNoList
                dest.AbbrNoList.Add(strParam)
            Next

            dest.Model = source.Model

            ' All three licence fields are copied as they are, unlike CAbbr, which fixes the use
            ' mode and group number.
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence

            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            Return dest
        End Function

    End Class
End Namespace
