' Converts V612 group abbreviated-number entries into V421 ones by explicit field copy, either one
' entry at a time or a whole list in source order.
Imports DRADEVIO.bt.psa.v4.DataConvertV612
Imports KM=DRADEVIO.bt.psa.v4.DataObjectV421
Imports SV = DRADEVIO.bt.psa.v4.DataObjectV612

Namespace V612toV421.Address

    Public Class CGroupAbbr


        Public Shared Function Convert(ByVal sourceList As SV.Device.Address.CGroupAbbrCollection) As KM.Device.Address.CGroupAbbrCollection
            Dim dest As New KM.Device.Address.CGroupAbbrCollection

            For Each source As SV.Device.Address.CGroupAbbr In sourceList
                dest.Add(Convert(source))
            Next

            Return dest

        End Function

        ''' <summary>
        ''' Defaults are set first, then each field below is written explicitly. AbbrNoList gets a
        ''' fresh list filled with each source number in order, so dest does not share the source's
        ''' list object. All three ReferLicence values come from the source rather than being fixed
        ''' as in CAbbr.ConvertItem.
        ''' </summary>
        Public Shared Function Convert(ByVal source As SV.Device.Address.CGroupAbbr) As KM.Device.Address.CGroupAbbr
            Dim dest As New KM.Device.Address.CGroupAbbr
            Dim cls As String

            dest.SetDefault(True)
            dest.GroupAbbrNo = source.GroupAbbrNo
            dest.Name = source.Name
            dest.SendGroup = source.SendGroup
            dest.AbbrNoList = New KM.Device.Address.Parameter.CAbbrNoList
            For Each cls In source.AbbrNoList
                dest.AbbrNoList.Add(cls)
            Next
            dest.Model = source.Model
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence

            dest.EditFlag = V612toV421.Common.CCommon.GetEditFlag(source.EditFlag)

            Return dest
        End Function

    End Class

End Namespace
