' Converts V421 group address entries to V72 ones. The collection overload builds a new V72
' collection and converts each source in order through the single-item overload. That overload
' starts from V72 defaults and then copies the group number, name, send group, model, all three
' refer licence values and the abbreviation number list by hand. The edit flag goes through
' CCommon.GetEditFlag.
Imports DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V421toV72.Common
Imports V421 = DRADEVIO.bt.psa.v4.DataObjectV421
Imports V72 = DRADEVIO.bt.psa.v4.DataObjectV72

Namespace V421toV72.Address

    Public Class CGroupAbbr

        ''' <summary>
        ''' Convert CGroupAbbrCollection to CGroupAbbrCollection.
        ''' </summary>
        Public Overloads Shared Function Convert(ByVal sourceList As V421.Device.Address.CGroupAbbrCollection) As V72.Device.Address.CGroupAbbrCollection
            Dim Dest As New V72.Device.Address.CGroupAbbrCollection
            For Each source As V421.Device.Address.CGroupAbbr In sourceList
                Dest.Add(Convert(source))
            Next
            Return Dest
        End Function
        ''' <summary>
        ''' Convert CGroupAbbr to CGroupAbbr
        ''' </summary>
        Public Overloads Shared Function Convert(ByVal source As V421.Device.Address.CGroupAbbr) As V72.Device.Address.CGroupAbbr
            Dim dest As New V72.Device.Address.CGroupAbbr()
            dest.SetDefault(True)
            With dest
                .GroupAbbrNo = source.GroupAbbrNo
                .Name = source.Name
                .SendGroup = source.SendGroup
                ' A new list is created and filled item by item, so the V72 entry never shares the
                ' source's list object.
                .AbbrNoList = New V72.Device.Address.Parameter.CAbbrNoList()
                For Each item As String In source.AbbrNoList
                    .AbbrNoList.Add(item)
                Next
                .Model = source.Model
                ' All three refer licence values are taken from the source here. The abbreviated
                ' address conversion instead fixes two of them.
                .ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
            End With
            Return dest
        End Function

    End Class
End Namespace
