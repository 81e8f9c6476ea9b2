' Converts v5.1 group abbreviation entries into v3.1 entries, either singly or as a whole
' collection that keeps every entry in source order. Each field is copied explicitly rather than
' by reflection, and the edit flag is mapped last.
Imports System

Imports DRADEVIO.bt.psa.v4.DataConvertV51.UnityToUnity.v51toV31.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV51
Imports DRADEVIO.bt.psa.v3.DataObjectV31


Namespace v51toV31.Address
    Public Class CGroupAbbr

        Public Overloads Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address.CGroupAbbrCollection) As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CGroupAbbrCollection

            Dim destList As New DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CGroupAbbrCollection

            For Each source As DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address.CGroupAbbr In sourceList
                destList.Add(Convert(source))
            Next
            Return destList
        End Function

        Public Overloads Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address.CGroupAbbr) As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CGroupAbbr

            Dim dest As New DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CGroupAbbr
            ' Defaults are applied before the copies, so any v3.1 property not assigned below
            ' keeps its default value.
            dest.SetDefault(True)

            dest.GroupAbbrNo = source.GroupAbbrNo
            dest.Name = source.Name
            dest.SendGroup = source.SendGroup   'V2-V4で利用しない項目

            ' A fresh list replaces whatever SetDefault left. The numbers are then copied one by
            ' one in source order, keeping duplicates; an empty source list gives an empty list.
            dest.AbbrNoList = New DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.Parameter.CAbbrNoList

            For Each No As String In source.AbbrNoList
                dest.AbbrNoList.Add(No)
            Next

            dest.Model = source.Model
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence

            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)
            Return dest

        End Function

    End Class

End Namespace
