' Converts CGroupAbbr group entries from DataObjectV5211 objects to DataObjectV511s objects. The
' collection overload converts each item in order through the single-item overload, which starts
' from SetDefault(True) and copies the fields by hand.
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Common
Imports DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.v5211tov511s.Common

Namespace v5211tov511s.Address
Public Class CGroupAbbr

    ''' <summary>
    ''' An empty source gives an empty collection.
    ''' </summary>
    Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Address.CGroupAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Address.CGroupAbbrCollection

        Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Address.CGroupAbbrCollection

        For Each source As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Address.CGroupAbbr In sourceList
            destList.Add(Convert(source))
        Next

        Return destList

    End Function

    Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Address.CGroupAbbr) As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Address.CGroupAbbr

        Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Address.CGroupAbbr

        dest.SetDefault(True)

        dest.GroupAbbrNo = source.GroupAbbrNo
        dest.Name = source.Name
        dest.SendGroup = source.SendGroup
        ' A new list is made for the destination and filled with the source's numbers in the same
        ' order, so the two objects do not share a list instance.
        dest.AbbrNoList = New DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Address.Parameter.CAbbrNoList
        For Each itemAbbrNoList As String In source.AbbrNoList
            dest.AbbrNoList.Add(itemAbbrNoList)
        Next
        dest.Model = source.Model
        ' EditFlag goes through CCommon.GetEditFlag because the two versions use separate enum
        ' types.
        dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)

        Return dest

    End Function

End Class
End Namespace
