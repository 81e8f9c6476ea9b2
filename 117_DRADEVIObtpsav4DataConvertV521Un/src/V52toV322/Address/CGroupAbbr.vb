' Copies group-abbreviation records into new objects of the same data-object type. The list
' overload builds a fresh collection and passes each element to the item overload. The item
' overload starts from defaults, copies the number, name, send group, abbreviation numbers and
' model, and maps the edit flag through the shared common helper.
Imports DRADEVIO.bt.psa.v4
Imports DRADEVIO.bt.psa.v4.DataConvertV521.UnityToUnity.V52toV322.Common

Namespace V52toV322.Address
Public Class CGroupAbbr

    ''' <summary>
    ''' ConvertList
    ''' </summary>
    ''' <param name="sourceList">CGroupAbbrCollection</param>
    ''' <returns>CGroupAbbrCollection</returns>
    ''' <remarks>Covert data method</remarks>
    Public Shared Function Convert(ByVal sourceList As DataObjectV521.Device.Address.CGroupAbbrCollection) As DataObjectV521.Device.Address.CGroupAbbrCollection
        Dim destList As New DataObjectV521.Device.Address.CGroupAbbrCollection

        For Each itr As DataObjectV521.Device.Address.CGroupAbbr In sourceList
            ' The cast is to the element's own type, so overload resolution picks the single-item
            ' Convert rather than recursing into the list version.
            destList.Add(Convert(CType(itr, DataObjectV521.Device.Address.CGroupAbbr)))
        Next

        Return destList
    End Function

    ''' <summary>
    ''' ConvertItem
    ''' </summary>
    ''' <param name="source">CGroupAbbr</param>
    ''' <returns>CGroupAbbr</returns>
    ''' <remarks>Covert data method</remarks>
    Public Shared Function Convert(ByVal source As DataObjectV521.Device.Address.CGroupAbbr) As DataObjectV521.Device.Address.CGroupAbbr
        ' SetDefault(True) runs before any copying, so properties that are not assigned below keep
        ' their default values.
        Dim dest As New DataObjectV521.Device.Address.CGroupAbbr

        ''Set default data
        dest.SetDefault(True)

        ''GroupAbbrNo
        dest.GroupAbbrNo = source.GroupAbbrNo
        ''Name
        dest.Name = source.Name
        ''SendGroup
        dest.SendGroup = source.SendGroup

        ''Map AbbrNoList
        dest.AbbrNoList = New DataObjectV521.Device.Address.Parameter.CAbbrNoList
        Dim sAbbrItem As String
        ' The destination gets its own new CAbbrNoList filled entry by entry, so adding to or
        ' removing from one list does not change the other.
        For Each sAbbrItem In source.AbbrNoList
            dest.AbbrNoList.Add(sAbbrItem)
        Next

        ''Model
        dest.Model = source.Model

        ''EditFlag
        dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)

        Return dest
    End Function

End Class
End Namespace
