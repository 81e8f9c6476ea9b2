' Converts V67 group address entries into V72 ones, either as a whole collection or one entry at a
' time. The single-entry overload starts from SetDefault(True), copies the fields by hand, and
' maps the edit flag through CCommon.GetEditFlag. The collection overload converts every entry in
' order with no filtering.
Option Explicit On
Option Strict On


Imports DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V67toV72.Common

Namespace V67toV72.Address

    Public Class CGroupAbbr
        Public Shared Function Convert(sourceList As DRADEVIO.bt.psa.v4.DataObjectV67.Device.Address.CGroupAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV72.Device.Address.CGroupAbbrCollection
            Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV72.Device.Address.CGroupAbbrCollection
            For Each source As DRADEVIO.bt.psa.v4.DataObjectV67.Device.Address.CGroupAbbr In sourceList
                destList.Add(Convert(source))
            Next
            Return destList
        End Function

        Public Shared Function Convert(source As DRADEVIO.bt.psa.v4.DataObjectV67.Device.Address.CGroupAbbr) As DRADEVIO.bt.psa.v4.DataObjectV72.Device.Address.CGroupAbbr
            Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV72.Device.Address.CGroupAbbr
            dest.SetDefault(True)

            dest.GroupAbbrNo = source.GroupAbbrNo
            dest.Name = source.Name
            dest.SendGroup = source.SendGroup
            ' The member list is rebuilt as a new list filled with each number in source order, so
            ' dest does not hold the source's list object.
            dest.AbbrNoList = New DRADEVIO.bt.psa.v4.DataObjectV72.Device.Address.Parameter.CAbbrNoList
            For Each abbrNo As String In source.AbbrNoList
                dest.AbbrNoList.Add(abbrNo)
            Next

            dest.Model = source.Model

            ' Unlike CAbbr.ConvertItem, all three reference-licence fields here are taken from the
            ' source as they are.
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence

            dest.EditFlag = DataConvertV72.UnityToUnity.V67toV72.Common.CCommon.GetEditFlag(source.EditFlag)
            Return dest
        End Function
    End Class
End Namespace
