' Converts group speed-dial entries from the V612 model to V41. The list overload converts every
' entry in order with no filtering. The single-item overload starts from V41 defaults, copies each
' field explicitly and maps the edit flag last through CCommon.GetEditFlag.
Imports DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V612toV41.Common
Imports V6 = DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address
Imports V41 = DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address

Namespace V612toV41.Address

    ''' <summary>
    ''' グループ短縮宛先情報クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CGroupAbbr
        ''' <summary>
        ''' グループ短縮宛先一覧を変換する
        ''' </summary>
        ''' <param name="sourceList">変換前の一覧</param>
        ''' <returns>変換後の一覧</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal sourceList As V6.CGroupAbbrCollection) As V41.CGroupAbbrCollection
            ' 変換後のコレクションを作成し、設定を行う
            Dim result As New V41.CGroupAbbrCollection
            For Each source As V6.CGroupAbbr In sourceList
                result.Add(CGroupAbbr.Convert(source))
            Next
            Return result
        End Function

        ''' <summary>
        ''' グループ短縮宛先情報クラスを変換する
        ''' </summary>
        ''' <param name="source">変換元データ</param>
        ''' <returns>変換後のデータ</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal source As V6.CGroupAbbr) As V41.CGroupAbbr

            Dim result As New V41.CGroupAbbr

            ' デフォルト値を設定
            result.SetDefault(True)

            result.GroupAbbrNo = source.GroupAbbrNo
            result.Name = source.Name
            result.SendGroup = source.SendGroup
            ' A new AbbrNoList is built and filled entry by entry, so the V41 group gets its own
            ' list with the same numbers in the same order; an empty source list gives an empty
            ' list.
            result.AbbrNoList = New V41.Parameter.CAbbrNoList
            For Each item As String In source.AbbrNoList
                result.AbbrNoList.Add(item)
            Next
            result.Model = source.Model
            ' All three licence fields are copied from the source here, whereas CAbbr.ConvertItem
            ' fixes the use mode and the group number.
            result.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
            result.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            result.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence
            result.EditFlag = CCommon.GetEditFlag(source.EditFlag)

            Return result
        End Function

    End Class
End Namespace
