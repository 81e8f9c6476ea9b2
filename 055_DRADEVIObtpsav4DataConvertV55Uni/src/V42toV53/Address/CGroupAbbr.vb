Imports V42 = DRADEVIO.bt.psa.v4.DataObjectV42
Imports V53 = DRADEVIO.bt.psa.v4.DataObjectV53

Namespace V42toV53.Address
''' <summary>
''' Converts v4.2 group entries to v5.3; every group is kept, and its refer licence settings are
''' copied as they were.
''' </summary>
Public Class CGroupAbbr
    ''' <summary>
    ''' Convert CGroupAbbrCollection of V4.2 to CGroupAbbrCollection of V5.3 
    ''' </summary>
    ''' <param name="sourceList">CGroupAbbrCollection of V4.2 </param>
    ''' <returns>CGroupAbbrCollection of V5.3 </returns>
    ''' <remarks></remarks>
    Public Shared Function Convert(ByVal sourceList As V42.Device.Address.CGroupAbbrCollection) As V53.Device.Address.CGroupAbbrCollection
        Dim rtnList = New V53.Device.Address.CGroupAbbrCollection
        For Each itemOfV4 As V42.Device.Address.CGroupAbbr In sourceList
            ' Visual Basic ignores case, so convert here resolves to the single-item Convert
            ' overload.
            rtnList.Add(convert(itemOfV4))
        Next

        Return rtnList

    End Function
    ''' <summary>
    ''' Convert CGroupAbbr of V4.2 to CGroupAbbr of V5.3 
    ''' </summary>
    ''' <param name="source">CGroupAbbr of V4.2 </param>
    ''' <returns>CGroupAbbr of V5.3 </returns>
    ''' <remarks></remarks>
    Public Shared Function Convert(ByVal source As V42.Device.Address.CGroupAbbr) As V53.Device.Address.CGroupAbbr
        Dim itemOfV4 = New V53.Device.Address.CGroupAbbr
        itemOfV4.SetDefault(True)
        itemOfV4.GroupAbbrNo = source.GroupAbbrNo
        itemOfV4.Name = source.Name
        itemOfV4.SendGroup = source.SendGroup
        ' A fresh list is filled item by item, so the result does not share the source's list
        ' object.
        itemOfV4.AbbrNoList = New V53.Device.Address.Parameter.CAbbrNoList
        For Each item As String In source.AbbrNoList
            itemOfV4.AbbrNoList.Add(item)
        Next
        itemOfV4.Model = source.Model
        itemOfV4.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
        itemOfV4.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
        itemOfV4.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence
        itemOfV4.EditFlag = UnityToUnity.V42toV53.Common.CCommon.GetEditFlag(source.EditFlag)
        Return itemOfV4
    End Function

End Class
End Namespace
