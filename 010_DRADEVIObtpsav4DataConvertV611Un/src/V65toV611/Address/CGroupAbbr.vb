' Converts address-book group entries from V65 to V611 by copying each field explicitly onto a
' defaulted V611 object, one entry at a time, with EditFlag mapped through CCommon.GetEditFlag.
Imports DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V65toV611.Common

Namespace V65toV611.Address

    ''' <summary>
    ''' アドレス帳.グループ短縮一覧クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CGroupAbbr

        ''' <summary>
        ''' The output keeps the source order and length, and an empty source gives an empty list.
        ''' </summary>
        Public Shared Function Convert(sourceList As DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address.CGroupAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address.CGroupAbbrCollection
            Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address.CGroupAbbrCollection
            For Each source As DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address.CGroupAbbr In sourceList
                destList.Add(Convert(source))
            Next

            Return destList
        End Function

        Public Shared Function Convert(source As DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address.CGroupAbbr) As DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address.CGroupAbbr

            Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address.CGroupAbbr
            dest.SetDefault(True)

            dest.GroupAbbrNo = source.GroupAbbrNo
            dest.Name = source.Name
            dest.SendGroup = source.SendGroup
            ' A new empty AbbrNoList replaces whatever SetDefault placed there, so the result
            ' holds exactly the source numbers, in source order and with any duplicates kept.
            dest.AbbrNoList = New DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address.Parameter.CAbbrNoList

            For Each abbrNo As String In source.AbbrNoList
                dest.AbbrNoList.Add(abbrNo)
            Next

            dest.Model = source.Model
            ' Unlike the abbreviation conversion, all three ReferLicence values come from the
            ' source instead of fixed values.
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence

            With dest
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
            End With
            Return dest
        End Function

    End Class

End Namespace
