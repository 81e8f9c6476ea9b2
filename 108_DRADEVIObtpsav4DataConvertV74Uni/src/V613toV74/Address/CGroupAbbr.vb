' Builds DataObjectV74 CGroupAbbr entries from DataObjectV613 ones, singly or for a collection.
' The collection overload converts each source entry in order into a new collection, so an empty
' source yields an empty result. Each entry starts from SetDefault(True), receives its fields by
' explicit assignment, and gets its EditFlag last through the V613toV74 CCommon.GetEditFlag.
Option Explicit On

Namespace V613toV74.Address
    ''' <summary>
    ''' アドレス帳(グループ短縮)の設定値をコピー
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CGroupAbbr

        ''' <summary>
        ''' アドレス帳(グループ短縮)のリストをコピー
        ''' </summary>
        ''' <remarks></remarks>
        Public Overloads Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV613.Device.Address.CGroupAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address.CGroupAbbrCollection
            Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address.CGroupAbbrCollection()
            For Each item As DataObjectV613.Device.Address.CGroupAbbr In sourceList
                destList.Add(Convert(item))
            Next
            Return destList
        End Function

        ''' <summary>
        ''' アドレス帳(グループ短縮)項目をコピー
        ''' </summary>
        ''' <remarks></remarks>
        Public Overloads Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV613.Device.Address.CGroupAbbr) As DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address.CGroupAbbr
            Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address.CGroupAbbr()
            dest.SetDefault(True)
            dest.GroupAbbrNo = source.GroupAbbrNo
            dest.Name = source.Name
            dest.SendGroup = source.SendGroup
            ' A fresh list replaces the default one, so the result does not share the source's
            ' list. Numbers are appended in source order.
            dest.AbbrNoList = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address.Parameter.CAbbrNoList()
            For Each no As String In source.AbbrNoList
                dest.AbbrNoList.Add(no)
            Next
            dest.Model = source.Model

            ' All three ReferLicence values come from the source here, unlike the V613toV74
            ' CAbbr.ConvertItem, which fixes UseReferLicence and ReferGroupNo.
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence

            dest.EditFlag = DataConvertV74.UnityToUnity.V613toV74.Common.CCommon.GetEditFlag(source.EditFlag)


            Return dest

        End Function
    End Class
End Namespace
