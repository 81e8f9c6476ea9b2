' Converts group entries (CGroupAbbr) from the V74 data model to the V62 model, one at a time or
' as a whole collection. The collection overload builds a new V62 collection and passes each
' source entry to the single-entry overload. That overload starts from a defaulted V62 object,
' copies the shared fields, rebuilds the number list and maps the edit flag.
Namespace V74toV62.Address
''' <summary>
''' Class of the AbbrNo.
''' </summary>
''' =======================================================================
Public Class CGroupAbbr

#Region "Constant and Delegate Definitions ======================================="

#End Region

#Region "Member variable Definitions============================================="

#End Region

#Region "Constractor & Destructor Definitions ==================================="


#End Region

#Region "Static Methods Definitions  ========================================================"


    ''' -----------------------------------------------------------------------
    ''' <summary>
    ''' data conversion of source to destination type.
    ''' </summary>
    ''' <param name="sourceList">Source of the conversion.</param>
    ''' <returns>Conversion destination data.</returns>
    ''' -----------------------------------------------------------------------
    Public Shared Function Convert(ByVal sourceList As DataObjectV74.Device.Address.CGroupAbbrCollection) As DataObjectV62.Device.Address.CGroupAbbrCollection


        ' Items keep their source order; an empty source gives an empty collection, not Nothing.
        Dim destList As DataObjectV62.Device.Address.CGroupAbbrCollection
        destList = New DataObjectV62.Device.Address.CGroupAbbrCollection()
        For Each source As DataObjectV74.Device.Address.CGroupAbbr In sourceList
            destList.Add(Convert(source))
        Next
        Return destList

    End Function
    ''' -----------------------------------------------------------------------
    ''' <summary>
    ''' data conversion of source to destination type.
    ''' </summary>
    ''' <param name="source">Source of the conversion.</param>
    ''' <returns>Conversion destination data.</returns>
    ''' -----------------------------------------------------------------------
    Public Shared Function Convert(ByVal source As DataObjectV74.Device.Address.CGroupAbbr) As DataObjectV62.Device.Address.CGroupAbbr
        ' SetDefault(True) runs before any copy, so fields not assigned below keep their default
        ' values.
        Dim dest As New DataObjectV62.Device.Address.CGroupAbbr()
        dest.SetDefault(True)

        dest.GroupAbbrNo = source.GroupAbbrNo
        dest.Name = source.Name
        dest.SendGroup = source.SendGroup
        ' A new list is built and filled one string at a time, so dest never holds the source's
        ' list object.
        dest.AbbrNoList = New DataObjectV62.Device.Address.Parameter.CAbbrNoList()
        For Each strAbbrNo As String In source.AbbrNoList
            dest.AbbrNoList.Add(strAbbrNo)
        Next
        dest.Model = source.Model

        ' These three values are written into the ReferLicence object dest already holds after
        ' SetDefault, not into a new one.
        dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
        dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
        dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence

        ' The edit flag goes through Common.CCommon.GetEditFlag rather than direct assignment,
        ' mapping the V74 value to its V62 counterpart.
        dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

        Return dest

    End Function

#End Region

End Class
End Namespace
