' Converts V66 group abbreviation entries into V72 entries by copying members explicitly. The list
' overload maps each item, in order, through the single-item overload. Each result starts from
' SetDefault(True) and then receives its group number, name, send group, model, member
' abbreviation numbers, reference licence values and a mapped EditFlag.
Imports V66 = DRADEVIO.bt.psa.v4.DataObjectV66.Device
Imports V72 = DRADEVIO.bt.psa.v4.DataObjectV72.Device

Namespace V66toV72.Address
Public Class CGroupAbbr

    '-------------------------------------------------------------------------
    '機能　：Convert関数（List）
    '引数　：sourceList: 変換前List(CurrentVersion)
    '戻り値：変換後List(NewVersion)
    '機能説明：List(v1_0)の内容をList(v2_0)の内容にコピーする
    '備考　：
    '-------------------------------------------------------------------------
    Public Shared Function Convert(ByVal sourceList As V66.Address.CGroupAbbrCollection) As V72.Address.CGroupAbbrCollection
        Dim destList As New V72.Address.CGroupAbbrCollection
        For Each source As V66.Address.CGroupAbbr In sourceList
            destList.Add(CGroupAbbr.Convert(source))
        Next
        Return destList
    End Function

    '-------------------------------------------------------------------------
    '機能　：Convert関数（Parameter）
    '引数　：source: 変換前Parameter(CurrentVersion)
    '戻り値：変換後Parameter(NewVersion)
    '機能説明：Parameter(v1_0)の内容をParameter(v2_0)の内容にコピーする
    '備考　：
    '-------------------------------------------------------------------------
    Public Shared Function Convert(ByVal source As V66.Address.CGroupAbbr) As V72.Address.CGroupAbbr
        Dim dest As New V72.Address.CGroupAbbr
        dest.SetDefault(True)
        With dest
            .GroupAbbrNo = source.GroupAbbrNo
            .Name = source.Name
            .SendGroup = source.SendGroup
            ' A fresh list replaces the default one, and each abbreviation number string is
            ' appended in source order, so duplicates and ordering match the source.
            .AbbrNoList = New V72.Address.Parameter.CAbbrNoList

            Dim objAbbrNo As String
            For Each objAbbrNo In source.AbbrNoList
                .AbbrNoList.Add(objAbbrNo)
            Next

            .Model = source.Model
            ' All three reference licence values, including UseReferLicence, come from the source,
            ' whereas CAbbr.ConvertItem fixes the use mode and group number.
            .ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
            .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            .ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence

            ' from 6.5 start
            .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            ' from 6.5 end

        End With
        Return dest
    End Function

End Class
End Namespace
