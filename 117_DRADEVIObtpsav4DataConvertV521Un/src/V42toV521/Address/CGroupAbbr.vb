' Converts V42 group entries into V521 ones, singly or for a whole list in source order, with no
' filtering. Each result is first defaulted with SetDefault(True). It then gets the number, name,
' send group and model copied, a fresh copy of the member number list, and an edit flag mapped
' through CCommon.GetEditFlag.
Namespace V42toV521.Address
Public Class CGroupAbbr

    Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address.CGroupAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.CGroupAbbrCollection

        Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.CGroupAbbrCollection
        Dim abbr As DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address.CGroupAbbr
        For Each abbr In sourceList
            destList.Add(Convert(abbr))
        Next
        Return destList
    End Function

    Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address.CGroupAbbr) As DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.CGroupAbbr

        Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.CGroupAbbr
        dest.SetDefault(True)
        dest.GroupAbbrNo = source.GroupAbbrNo
        dest.Name = source.Name
        dest.SendGroup = source.SendGroup
        ' A new list replaces whatever SetDefault left, so the result shares no list object with
        ' the source; source.AbbrNoList must be non-Nothing for the loop below.
        dest.AbbrNoList = New DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.Parameter.CAbbrNoList

        Dim s As String
        For Each s In source.AbbrNoList
            dest.AbbrNoList.Add(s)
        Next

        dest.Model = source.Model

        dest.EditFlag = DRADEVIO.bt.psa.v4.DataConvertV521.UnityToUnity.V42toV521.Common.CCommon.GetEditFlag(source.EditFlag)
        Return dest

    End Function
End Class
End Namespace
