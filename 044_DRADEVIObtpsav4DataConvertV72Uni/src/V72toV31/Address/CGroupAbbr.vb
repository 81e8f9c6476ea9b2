' Converts V72 group address entries to V31, either one at a time or as a whole collection. The
' collection overload converts every entry in source order with no filtering. The single-entry
' overload starts from SetDefault(True) and then copies each field explicitly.
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device
Imports V72 = DRADEVIO.bt.psa.v4.DataObjectV72.Device
Imports V31 = DRADEVIO.bt.psa.v3.DataObjectV31.Device


Namespace V72toV31.Address
    '----------------------------------------------------------------
    ' Brief  :   CGroupAbbr class
    ' Remark :   
    '----------------------------------------------------------------
    Public Class CGroupAbbr

#Region "Constructors and Finalizers"
#End Region ' Constructors and Finalizers

#Region "Public Methods and Operators"

        '----------------------------------------------------------------
        ' Brief  :   Convert method
        ' Remark :   
        '----------------------------------------------------------------
        Public Shared Function Convert(ByVal sourceList As V72.Address.CGroupAbbrCollection) As V31.Address.CGroupAbbrCollection
            Dim destList As New V31.Address.CGroupAbbrCollection()
            For Each source As V72.Address.CGroupAbbr In sourceList
                destList.Add(Convert(source))
            Next
            Return destList
        End Function

        Public Shared Function Convert(ByVal source As V72.Address.CGroupAbbr) As V31.Address.CGroupAbbr
            Dim dest As V31.Address.CGroupAbbr = New V31.Address.CGroupAbbr()
            dest.SetDefault(True)
            dest.GroupAbbrNo = source.GroupAbbrNo
            dest.Name = source.Name
            dest.SendGroup = source.SendGroup
            ' AbbrNoList is replaced by a new list, so anything SetDefault placed there is
            ' dropped. The source numbers are then added one by one in source order, duplicates
            ' included.
            dest.AbbrNoList = New V31.Address.Parameter.CAbbrNoList()
            For Each sourceNo As String In source.AbbrNoList
                dest.AbbrNoList.Add(sourceNo)
            Next
            dest.Model = source.Model

            '----------------------
            '   ReferLicence
            '----------------------

            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
            ' Unlike CAbbr.ConvertItem, all three ReferLicence values come from the source, and
            ' they are written into the ReferLicence object dest already holds.
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence

            ' EditFlag goes through Common.CCommon.GetEditFlag because the V72 and V31 flag types
            ' differ.
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            Return dest
        End Function
#End Region ' Public Methods and Operators

    End Class
End Namespace
