' Converts V42 CGroupAbbr entries into V611 ones, either singly or as a whole collection. The
' collection overload converts each entry in order through the single-entry overload. That
' overload starts from V611 defaults and then copies explicitly the group number, name, send
' group, model, member number list, ReferLicence fields and converted EditFlag.
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address
Imports V42 = DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address
Imports V611 = DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address

Namespace V42toV611.Address

    ''' <summary>
    ''' 名称:CGroupAbbr・CGroupAbbrCollectionクラス
    ''' 機能説明:
    '''    V42 CGroupAbbr・CGroupAbbrCollectionクラスをV611 CGroupAbbr・CGroupAbbrクラスに変換する
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CGroupAbbr
        ''' <summary>
        ''' 機能:V42→V611 CGroupAbbrCollection変換処理
        ''' </summary>
        ''' <param name="sourceList">[I/ ]V42 CGroupAbbrCollectionオブジェクト</param>
        ''' <returns>変換したV611オブジェクト</returns>
        ''' <remarks>
        ''' 概要:
        ''' </remarks>
        Public Shared Function Convert(ByVal sourceList As V42.CGroupAbbrCollection) As V611.CGroupAbbrCollection
            ' Every entry is converted with no filtering, and an empty source gives an empty
            ' collection.
            Dim destList As New V611.CGroupAbbrCollection

            For Each it As V42.CGroupAbbr In sourceList
                destList.Add(Convert(it))
            Next

            Return destList
        End Function

        ''' <summary>
        ''' 機能:V42→V611 CGroupAbbr変換処理
        ''' </summary>
        ''' <param name="source">[I/ ]V42 CGroupAbbrオブジェクト</param>
        ''' <returns>変換したV611オブジェクト</returns>
        ''' <remarks>
        ''' 概要:
        ''' </remarks>
        Public Shared Function Convert(ByVal source As V42.CGroupAbbr) As V611.CGroupAbbr
            Dim dest As New V611.CGroupAbbr

            'デフォルト値設定
            dest.SetDefault(True)
            dest.GroupAbbrNo = source.GroupAbbrNo
            dest.Name = source.Name
            dest.SendGroup = source.SendGroup
            ' A new list replaces the default one, and the numbers are copied one by one in source
            ' order, keeping duplicates; an empty source list leaves it empty.
            dest.AbbrNoList = New V611.Parameter.CAbbrNoList
            Dim no As String
            For Each no In source.AbbrNoList
                dest.AbbrNoList.Add(no)
            Next
            dest.Model = source.Model
            ' ReferLicence is not replaced; all three of its fields are written from the source
            ' into the object dest already holds.
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence

            ' 埋め込み済みの編集フラグをEnum変換
            dest.EditFlag = V42toV611.Common.CCommon.GetEditFlag(source.EditFlag)
            Return dest
        End Function

    End Class

End Namespace
