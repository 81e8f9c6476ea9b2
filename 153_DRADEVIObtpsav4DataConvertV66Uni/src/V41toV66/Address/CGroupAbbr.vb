' Converts V41 group address entries to V66 ones, either one at a time or as a whole collection in
' order, with no filtering. Each entry starts from V66 defaults and then has its group number,
' name, send group, member number list, model, reference licence and edit flag copied over
' explicitly.
Imports DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V41toV66.Common

Namespace V41toV66.Address
    ''' <summary>
    ''' グループアドレス帳データ変換クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CGroupAbbr
        ''' <summary>
        ''' データセットからデータセットへのコンバート処理
        ''' </summary>
        ''' <param name="sourceList">変換元データセットリスト</param>
        ''' <returns>変換後データセットリスト</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function Convert(ByVal sourceList As DataObjectV41.Device.Address.CGroupAbbrCollection) As DataObjectV66.Device.Address.CGroupAbbrCollection
            ' One output per input, in the same order; an empty source gives an empty collection.
            Dim destList As New DataObjectV66.Device.Address.CGroupAbbrCollection()
            For Each source As DataObjectV41.Device.Address.CGroupAbbr In sourceList
                destList.Add(Convert(source))
            Next
            Return destList
        End Function

        ''' <summary>
        ''' データセットからデータセットへのコンバート処理
        ''' </summary>
        ''' <param name="source">変換元データセット</param>
        ''' <returns>変換後データセット</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function Convert(ByVal source As DataObjectV41.Device.Address.CGroupAbbr) As DataObjectV66.Device.Address.CGroupAbbr
            ' Object作成
            Dim Dest As New DataObjectV66.Device.Address.CGroupAbbr()

            ' デフォルトデータセットの取得
            Dest.SetDefault(True)

            Dest.GroupAbbrNo = source.GroupAbbrNo
            Dest.Name = source.Name

            ' SendGroup
            Dest.SendGroup = source.SendGroup

            ' AbbrNoList
            Dest.AbbrNoList = New DataObjectV66.Device.Address.Parameter.CAbbrNoList()
            ' The member list is rebuilt as a new list holding the same strings in the same order,
            ' replacing whatever SetDefault put there; an empty source list gives an empty list.
            For Each SourceAbbrNoList As String In source.AbbrNoList
                Dest.AbbrNoList.Add(SourceAbbrNoList)
            Next

            Dest.Model = source.Model

            ' ReferLicence
            Dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
            ' Unlike CAbbr.ConvertItem, which forces "Level" and "0", all three reference licence
            ' values are taken from the source here.
            Dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            Dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence

            ' EditFlag
            Dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)

            ' Return Object
            Return Dest

        End Function

    End Class
End Namespace
