Imports DRADEVIO.bt.psa.v4.DataConvertV521.UnityToUnity.V521toV53.Common

Namespace V521toV53.Address
''' <summary>
''' Converts group-dial entries. Every field is copied by hand, and every entry is kept.
''' </summary>
Public Class CGroupAbbr

    '----------------------------------------------------------------------
    '　機能：短縮情報変換処理
    '　引数：変換元データ
    '　戻値：変換されたらデータ
    '----------------------------------------------------------------------
    Public Shared Function Convert(ByVal sourceList As DataObjectV521.Device.Address.CGroupAbbrCollection) As DataObjectV53.Device.Address.CGroupAbbrCollection

        '変換先のリストを生成
        Dim result As New DataObjectV53.Device.Address.CGroupAbbrCollection

        Dim SourceItem As DataObjectV521.Device.Address.CGroupAbbr
        For Each SourceItem In sourceList
            ' Every group is converted, with no filtering, so the output count always equals the
            ' input count.
            result.Add(Convert(SourceItem))
        Next

        Return result
    End Function

    '----------------------------------------------------------------------
    '　機能：短縮情報変換処理
    '　引数：変換元データ
    '　戻値：変換されたらデータ
    '----------------------------------------------------------------------
    Public Shared Function Convert(ByVal source As DataObjectV521.Device.Address.CGroupAbbr) As DataObjectV53.Device.Address.CGroupAbbr

        ' SetDefault runs first, so any V53 member not assigned below keeps its default.
        Dim result As New DataObjectV53.Device.Address.CGroupAbbr

        'デフォルト値を設定
        result.SetDefault(True)

        'それぞれのデータをコピー
        result.GroupAbbrNo = source.GroupAbbrNo
        result.Name = source.Name
        result.SendGroup = source.SendGroup
        ' A fresh list is built and the member numbers are copied in source order. Duplicates are
        ' kept, and an empty source gives an empty list.
        result.AbbrNoList = New DataObjectV53.Device.Address.Parameter.CAbbrNoList
        For Each Ln As String In source.AbbrNoList
            result.AbbrNoList.Add(Ln)
        Next
        result.Model = source.Model
        ' All three licence fields are carried over from the source, unlike CAbbr.ConvertItem,
        ' which fixes two of them.
        result.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
        result.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
        result.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence

        '差分ID
        result.EditFlag = CCommon.GetEditFlag(source.EditFlag)

        '戻り値
        Return result

    End Function

End Class
End Namespace
