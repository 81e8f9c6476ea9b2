' Converts V53 CGroupAbbr entries to V72, one at a time or as a collection converted entry by
' entry in order with no filtering. Each entry starts from SetDefault(True) and then has its
' number, name, send group, member list, model and reference licence copied explicitly. Its edit
' flag is mapped through CCommon.GetEditFlag.
Imports DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V53toV72.Common

Namespace V53toV72.Address
    ''' <summary>
    ''' グループ短縮情報
    ''' </summary>
    Public Class CGroupAbbr
#Region "変換処理"

        Public Shared Function Convert(ByVal sourceList As DataObjectV53.Device.Address.CGroupAbbrCollection) As DataObjectV72.Device.Address.CGroupAbbrCollection
            Dim destList As New DataObjectV72.Device.Address.CGroupAbbrCollection

            For Each source As DataObjectV53.Device.Address.CGroupAbbr In sourceList
                destList.Add(Convert(source))
            Next

            Return (destList)
        End Function

        Public Shared Function Convert(ByVal source As DataObjectV53.Device.Address.CGroupAbbr) As DataObjectV72.Device.Address.CGroupAbbr
            Dim dest As New DataObjectV72.Device.Address.CGroupAbbr
            dest.SetDefault(True)

            dest.GroupAbbrNo = source.GroupAbbrNo
            dest.Name = source.Name
            dest.SendGroup = source.SendGroup

            ' A new member list is built and filled in source order, so the V72 entry does not
            ' share the V53 list; an empty source list leaves it empty.
            dest.AbbrNoList = New DataObjectV72.Device.Address.Parameter.CAbbrNoList
            For Each AbbrNo As String In source.AbbrNoList
                dest.AbbrNoList.Add(AbbrNo)
            Next

            dest.Model = source.Model

            ' All three reference-licence fields come from the source here, unlike
            ' CAbbr.ConvertItem, which fixes the use mode and the group number.
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence

            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)

            Return (dest)
        End Function

#End Region

    End Class
End Namespace
