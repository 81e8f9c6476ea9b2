' Converts V5.1 group address entries (CGroupAbbr) to V5.2.1, either a whole collection or one
' entry at a time. The collection overload calls the single-entry overload for each item in order,
' with no filtering. Each entry starts from SetDefault(True) and then receives its identity
' fields, a newly built copy of its AbbrNoList, its model and a mapped edit flag.
Imports DRADEVIO.bt.psa.v4.DataConvertV521.UnityToUnity.V51toV521.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device

Namespace V51toV521.Address
    Public Class CGroupAbbr

        ''' <summary>
        ''' 全件を変換
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        Public Shared Function Convert(ByVal sourceList As DataObjectV51.Device.Address.CGroupAbbrCollection) As DataObjectV521.Device.Address.CGroupAbbrCollection
            Dim destList As New DataObjectV521.Device.Address.CGroupAbbrCollection

            For Each source As DataObjectV51.Device.Address.CGroupAbbr In sourceList
                destList.Add(Convert(source))
            Next
            Return destList
        End Function

        ''' <summary>
        ''' 単独の項目を変換
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        Public Shared Function Convert(ByVal source As DataObjectV51.Device.Address.CGroupAbbr) As DataObjectV521.Device.Address.CGroupAbbr
            Dim dest As New DataObjectV521.Device.Address.CGroupAbbr
            dest.SetDefault(True)
            dest.GroupAbbrNo = source.GroupAbbrNo
            dest.Name = source.Name
            dest.SendGroup = source.SendGroup

            ' A new list is created and filled string by string, so the result shares no list
            ' object with the source and keeps the source's order and duplicates.
            dest.AbbrNoList = New DataObjectV521.Device.Address.Parameter.CAbbrNoList
            For Each abbr As String In source.AbbrNoList
                dest.AbbrNoList.Add(abbr)
            Next

            dest.Model = source.Model
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)

            Return dest
        End Function
    End Class
End Namespace
