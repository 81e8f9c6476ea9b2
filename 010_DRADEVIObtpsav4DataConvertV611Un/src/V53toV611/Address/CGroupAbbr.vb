' Converts V53 group abbreviated-address entries into V611 entries, either a whole collection or a
' single entry. The collection overload calls the entry overload for each item in order. The entry
' overload starts from a defaulted V611 object and copies the group number, name, send group,
' member number list, model and reference licence explicitly. It then translates the edit flag
' through CCommon.GetEditFlag.
Option Strict Off
Option Explicit On

Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address.Parameter

Namespace V53toV611.Address
    Public Class CGroupAbbr
        ''' <summary>
        ''' DataObjectV53.CGroupAbbrCollection to DataObjectV611.CGroupAbbrCollection
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CGroupAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address.CGroupAbbrCollection
            Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address.CGroupAbbrCollection
            ' Every entry is converted and none are filtered out, so an empty source gives an
            ' empty collection.
            For Each source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CGroupAbbr In sourceList
                destList.Add(Convert(source))
            Next
            Return destList
        End Function

        ''' <summary>
        ''' DataObjectV53.CGroupAbbr to DataObjectV611.CGroupAbbr
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CGroupAbbr) As DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address.CGroupAbbr
            Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address.CGroupAbbr
            ' Defaults are set first, and the assignments below then overwrite the fields they
            ' copy.
            dest.SetDefault(True)
            dest.GroupAbbrNo = source.GroupAbbrNo
            dest.Name = source.Name
            dest.SendGroup = source.SendGroup
            dest.AbbrNoList = New DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address.Parameter.CAbbrNoList
            Dim str As String
            ' A new list replaces whatever the defaults put there, and each member number string
            ' is added in source order.
            For Each str In source.AbbrNoList
                dest.AbbrNoList.Add(str)
            Next
            'HIスマート対応により追加 (v2.0)
            dest.Model = source.Model
            ' Unlike CAbbr.ConvertItem, all three reference licence values come from the source
            ' rather than being fixed.
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence

            dest.EditFlag = DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V53toV611.Common.CCommon.GetEditFlag(source.EditFlag)
            Return dest
        End Function

    End Class
End Namespace
