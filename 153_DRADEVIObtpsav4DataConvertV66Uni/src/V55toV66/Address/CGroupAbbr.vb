' Converts V55 group entries to V66 by explicit field assignment, either one item at a time or as
' a whole collection in source order.
Imports DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V55toV66.Common


Namespace V55toV66.Address

    Public Class CGroupAbbr
        Public Shared Function Convert(ByVal sourceList As DataObjectV55.Device.Address.CGroupAbbrCollection) As DataObjectV66.Device.Address.CGroupAbbrCollection
            Dim destList As New DataObjectV66.Device.Address.CGroupAbbrCollection

            For Each source As DataObjectV55.Device.Address.CGroupAbbr In sourceList
                destList.Add(Convert(source))
            Next

            Return destList
        End Function

        ''' <summary>
        ''' Starts from a SetDefault(True) item and overwrites its fields. AbbrNoList is replaced by
        ''' a new list that receives the source members in their order. All three ReferLicence
        ''' fields are carried over as they are, whereas CAbbr.ConvertItem fixes two of them.
        ''' </summary>
        Public Shared Function Convert(ByVal source As DataObjectV55.Device.Address.CGroupAbbr) As DataObjectV66.Device.Address.CGroupAbbr
            Dim dest As New DataObjectV66.Device.Address.CGroupAbbr
            dest.SetDefault(True)

            dest.GroupAbbrNo = source.GroupAbbrNo
            dest.Name = source.Name

            dest.SendGroup = source.SendGroup

            dest.AbbrNoList = New DataObjectV66.Device.Address.Parameter.CAbbrNoList
            For Each value As String In source.AbbrNoList
                dest.AbbrNoList.Add(value)
            Next

            dest.Model = source.Model

            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence

            ' The edit flag is mapped through CCommon.GetEditFlag rather than assigned directly,
            ' as in the other converters.
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            Return dest
        End Function
    End Class
End Namespace
