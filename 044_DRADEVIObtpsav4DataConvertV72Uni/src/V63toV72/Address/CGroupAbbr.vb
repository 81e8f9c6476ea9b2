' Converts group abbreviation entries from the V63 data objects into new V72 objects. The list
' overload keeps every entry in order and hands each to the single-entry overload, which starts
' from SetDefault(True) and copies the fields by hand.
Namespace V63toV72.Address
    ''' <summary>
    ''' Convert data of Group Abbreviation.
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CGroupAbbr
#Region "Public Methods"
        ''' <summary>
        ''' Convert　a list of GroupAbbreviation.
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal sourceList As DataObjectV63.Device.Address.CGroupAbbrCollection) As DataObjectV72.Device.Address.CGroupAbbrCollection
            Dim destinationList As New DataObjectV72.Device.Address.CGroupAbbrCollection()

            For Each source As DataObjectV63.Device.Address.CGroupAbbr In sourceList
                destinationList.Add(Convert(source))
            Next

            Return destinationList
        End Function

        ''' <summary>
        ''' conver object of Group Abbreviation.
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal source As DataObjectV63.Device.Address.CGroupAbbr) As DataObjectV72.Device.Address.CGroupAbbr
            Dim dest As New DataObjectV72.Device.Address.CGroupAbbr()
            dest.SetDefault(True)

            dest.GroupAbbrNo = source.GroupAbbrNo
            dest.Name = source.Name
            dest.SendGroup = source.SendGroup

            ' A new member list is built rather than reusing the source list. The V72 entry holds
            ' its own list with the same strings in the same order, and an empty source list
            ' yields an empty one.
            dest.AbbrNoList = New DataObjectV72.Device.Address.Parameter.CAbbrNoList()
            For Each item As String In source.AbbrNoList
                dest.AbbrNoList.Add(item)
            Next

            dest.Model = source.Model
            ' All three licence values are copied from the source here, whereas CAbbr.ConvertItem
            ' fixes two of them.
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence
            ' The edit flag is mapped through Common.CCommon.GetEditFlag rather than copied
            ' directly.
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            Return dest
        End Function
#End Region
    End Class
End Namespace
