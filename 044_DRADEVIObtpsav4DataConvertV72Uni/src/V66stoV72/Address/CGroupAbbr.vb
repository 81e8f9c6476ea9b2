' Converts address book group entries from V66s to V72, one group at a time or a whole list in
' source order with no filtering. Each group starts from V72 defaults. It then has its number,
' name, send group, member abbreviation numbers, model and all three reference licence settings
' copied explicitly, and its EditFlag mapped by CCmn.GetEditFlag.
Imports V66s = DRADEVIO.bt.psa.v4.DataObjectV66s.Device.Address
Imports V72 = DRADEVIO.bt.psa.v4.DataObjectV72.Device.Address
Imports CCmn = DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V66stoV72.Common.CCommon

Namespace V66stoV72.Address

    Public Class CGroupAbbr

        ''' <summary>
        ''' 単一コレクションの変換
        ''' </summary>
        ''' <param name="sourceList">変換元データ</param>
        ''' <returns>変換後データ</returns>
        ''' <remarks>上書き時の時に使用</remarks>
        Public Shared Function Convert(ByVal sourceList As V66s.CGroupAbbrCollection) As V72.CGroupAbbrCollection

            Dim result As New V72.CGroupAbbrCollection

            'V66s以降メンバーは少ないが非対応のメンバーは直接設定される

            For Each source As V66s.CGroupAbbr In sourceList
                result.Add(Convert(source))
            Next
            Return result

        End Function

        Public Shared Function Convert(ByVal source As V66s.CGroupAbbr) As V72.CGroupAbbr

            Dim dest As New V72.CGroupAbbr

            dest.SetDefault(True)
            dest.GroupAbbrNo = source.GroupAbbrNo
            dest.Name = source.Name
            dest.SendGroup = source.SendGroup
            ' AbbrNoList is replaced by a new list and filled with each source number in order, so
            ' dest does not hold the source list object; an empty source gives an empty list.
            dest.AbbrNoList = New V72.Parameter.CAbbrNoList
            For Each Value As String In source.AbbrNoList
                dest.AbbrNoList.Add(Value)
            Next
            dest.Model = source.Model
            ' All three licence members come from the source here, unlike the abbreviation
            ' conversion, which fixes UseReferLicence and ReferGroupNo.
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence
            dest.EditFlag = CCmn.GetEditFlag(source.EditFlag)

            Return dest

        End Function

    End Class

End Namespace
