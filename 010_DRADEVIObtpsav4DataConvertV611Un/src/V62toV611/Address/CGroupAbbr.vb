' Converts V62 group address entries to V611 ones, either one at a time or as a whole collection
' kept in source order. The collection overload passes each entry to the item overload. That
' overload starts from SetDefault(True), copies the fields by hand and maps the edit state through
' GetEditFlag.
Imports DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V62toV611.Common.CCommon

Namespace V62toV611.Address

    Public Class CGroupAbbr

        ''' <summary>
        ''' データコレクションの中身をコピーする
        ''' </summary>
        ''' <param name="sourceList">変換元コレクション</param>
        ''' <returns>変換後コレクションオブジェクト</returns>
        Public Shared Function Convert(ByVal sourceList As DataObjectV62.Device.Address.CGroupAbbrCollection) As DataObjectV611.Device.Address.CGroupAbbrCollection


            'アドレス帳データ
            Dim destAbbr As New DataObjectV611.Device.Address.CGroupAbbrCollection
            Dim sorceAbbr As DataObjectV62.Device.Address.CGroupAbbr


            '旧データのインスタンスを取り出し
            For Each sorceAbbr In sourceList

                '取得したインスタンスのデータを新データを取り出し
                destAbbr.Add(Convert(sorceAbbr))

            Next

            Return destAbbr
        End Function


        ''' <summary>
        ''' データコピー
        ''' </summary>
        ''' <param name="source">変換元オブジェクト</param>
        ''' <returns>変換後オブジェクト</returns>
        Public Shared Function Convert(ByVal source As DataObjectV62.Device.Address.CGroupAbbr) As DataObjectV611.Device.Address.CGroupAbbr

            Dim dest As New DataObjectV611.Device.Address.CGroupAbbr

            dest.SetDefault(True)


            'アドレス帳のアドレスNo.をセット
            dest.GroupAbbrNo = source.GroupAbbrNo
            'ファイル名を格納
            dest.Name = source.Name
            dest.SendGroup = source.SendGroup


            ' AbbrNoList is replaced with a new list filled in source order, so dest does not
            ' share the source's list object; an empty source list leaves it empty.
            dest.AbbrNoList = New DataObjectV611.Device.Address.Parameter.CAbbrNoList
            For Each strItem As String In source.AbbrNoList
                dest.AbbrNoList.Add(strItem)
            Next
            dest.Model = source.Model

            ' All three licence fields are copied from the source here, unlike CAbbr.ConvertItem,
            ' which fixes two of them.
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence
            dest.EditFlag = GetEditFlag(source.EditFlag)

            Return dest
        End Function

    End Class

End Namespace
