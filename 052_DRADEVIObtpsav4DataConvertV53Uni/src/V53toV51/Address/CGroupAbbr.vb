' Converts V53 group-abbreviation address entries into their V51 counterparts, either one at a
' time or across a whole collection. The collection overload builds a new V51 collection and
' passes each element through the single-item overload. The single-item overload resets the target
' to defaults and copies the fields across. It also rebuilds the abbreviation-number list and maps
' the edit flag through the shared GetEditFlag helper.
Imports DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V53toV51.Common.CCommon

Namespace V53toV51.Address
    Public Class CGroupAbbr

#Region "Convert Method"

        Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CGroupAbbrCollection) _
                As DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address.CGroupAbbrCollection

            Dim dest As New DataObjectV51.Device.Address.CGroupAbbrCollection
            Dim element As DataObjectV53.Device.Address.CGroupAbbr

            For Each element In sourceList
                dest.Add(Convert(element))
            Next
            Return dest

        End Function

        Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CGroupAbbr) _
                As DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address.CGroupAbbr

            Dim dest As New DataObjectV51.Device.Address.CGroupAbbr

            ' SetDefault runs before any copy, so every assignment below overrides whatever
            ' default it set for that field.
            dest.SetDefault(True)
            dest.GroupAbbrNo = source.GroupAbbrNo
            dest.Name = source.Name
            dest.SendGroup = source.SendGroup

            ' CAbbrNoList
            ' - Listの参照型解消
            dest.AbbrNoList = New DataObjectV51.Device.Address.Parameter.CAbbrNoList
            ' Each number is added to a list created just above, so changing one object's list
            ' afterwards does not change the other's.
            Dim abbrNo As String
            For Each abbrNo In source.AbbrNoList
                dest.AbbrNoList.Add(abbrNo)
            Next

            ' ReferLicence is not created here; its three fields are written into the instance
            ' that dest already holds after construction and SetDefault.
            dest.Model = source.Model

            ' CReferLicence
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence

            dest.EditFlag = GetEditFlag(source.EditFlag)

            Return dest

        End Function

#End Region

    End Class
End Namespace
