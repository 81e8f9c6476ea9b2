' Turns V345 group-address entries into new V521 ones. The collection overload maps each entry
' one-to-one in source order. The single-entry overload starts from defaults, copies number, name,
' send group and model, rebuilds the member number list, and finally maps the edit flag through
' CCommon.GetEditFlag.
Namespace V345toV521.Address
    Public Class CGroupAbbr

        ''' <summary>
        ''' グループ省略入力オブジェクトを変換する。
        ''' </summary>
        ''' <param name="sourceList">変換元データ</param>
        ''' <returns>変換先データ。新規にインスタンス</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address.CGroupAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.CGroupAbbrCollection
            '転送インスタンスを作成
            Dim res As New DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.CGroupAbbrCollection
            ' No filtering is applied, so an empty source gives an empty collection.
            For Each targetBase As DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address.CGroupAbbr In sourceList
                res.Add(Convert(targetBase))
            Next
            Return res
        End Function

        ''' <summary>
        ''' グループ省略入力オブジェクトを変換する。
        ''' </summary>
        ''' <param name="source">変換元データ</param>
        ''' <returns>変換先データ。新規にインスタンス</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address.CGroupAbbr) As DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.CGroupAbbr
            '転送インスタンスを作成
            Dim target As New DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.CGroupAbbr
            '上記で入れることの初期変数を設定する
            target.SetDefault(True)


            '--------プロパティ定義追加ここから------------------------------------------
            target.GroupAbbrNo = source.GroupAbbrNo
            target.Name = source.Name
            target.SendGroup = source.SendGroup


            ' A new list is built rather than sharing the source list, and each member number
            ' string is appended in source order. Adding to or removing from one list therefore
            ' leaves the other unchanged.
            target.AbbrNoList = New DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.Parameter.CAbbrNoList
            Dim AbbrNo As String

            For Each AbbrNo In source.AbbrNoList
                target.AbbrNoList.Add(AbbrNo)
            Next
            target.Model = source.Model

            '--------プロパティ定義追加ここまで------------------------------------------

            target.EditFlag = DRADEVIO.bt.psa.v4.DataConvertV521.UnityToUnity.V345toV521.Common.CCommon.GetEditFlag(source.EditFlag)

            '変換データオブジェクトを呼び出し元に返す
            Return target
        End Function

    End Class
End Namespace
