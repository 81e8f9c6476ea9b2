' Converts V5.0 group address entries into V6.6 ones by explicit copying. The collection overload
' passes every source item through the item overload and filters nothing. The item overload starts
' from SetDefault(True) and copies the group number, name, send group, member list, model and all
' three ReferLicence values, then maps EditFlag through CCommon.GetEditFlag.
Option Explicit On
Option Strict On
Imports DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V50toV66.Common

Namespace V50toV66.Address
    Public Class CGroupAbbr

        ''' <summary>
        ''' Convert from V5.0 Collection to Current Collection.
        ''' </summary>
        ''' <param name="sourceList">Collection of source model (ver5.0)</param>
        ''' <returns>Collection of Current</returns>
        Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CGroupAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.CGroupAbbrCollection

            ' An empty source collection yields an empty, non-null collection.
            Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.CGroupAbbrCollection

            For Each sourceItem As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CGroupAbbr In sourceList

                destList.Add(Convert(sourceItem))
            Next

            Return destList

        End Function

        ''' <summary>
        ''' Convert from V5.0 Data to Current Data (Default).
        ''' </summary>
        ''' <param name="source">CGroupAbbr of V5.0</param>
        ''' <returns>Converted CGroupAbbr(Current)</returns>
        Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CGroupAbbr) As DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.CGroupAbbr

            Dim destItem As New DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.CGroupAbbr

            destItem.SetDefault(True)

            destItem.GroupAbbrNo = source.GroupAbbrNo
            destItem.Name = source.Name
            destItem.SendGroup = source.SendGroup
            ' A new list is built and filled string by string, so the V6.6 item never shares the
            ' source's list object.
            destItem.AbbrNoList = New DataObjectV66.Device.Address.Parameter.CAbbrNoList
            For Each str As String In source.AbbrNoList
                destItem.AbbrNoList.Add(str)
            Next
            destItem.Model = source.Model
            ' All three ReferLicence values come from the source, unlike in the
            ' abbreviated-address conversion. They are written into the object destItem already
            ' holds, so ReferLicence must exist after SetDefault.
            destItem.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
            destItem.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            destItem.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence
            destItem.EditFlag = CCommon.GetEditFlag(source.EditFlag)

            Return destItem

        End Function

    End Class
End Namespace
