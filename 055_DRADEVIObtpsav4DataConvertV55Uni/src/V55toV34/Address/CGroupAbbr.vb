' Converts V55 group address-book entries to V34, either one at a time or as a whole collection in
' source order. Each field is copied by hand onto an object that was first filled with defaults.
Namespace V55toV34.Address
''' <summary>
''' CGroupAbbrクラスの変換処理を行うクラス
''' </summary>
''' <remarks></remarks>
Public Class CGroupAbbr

	''' <summary>
	''' CGroupAbbrListの変換処理
	''' （CGroupAbbrのコレクションをコンバートしてリストを返します）
	''' </summary>
	''' <param name="sourceList">コンバートする元のデータ</param>
	''' <returns>コンバートしたデータ</returns> 
	''' <remarks></remarks>
	Public Shared Function Convert(ByVal sourceList As DataObjectV55.Device.Address.CGroupAbbrCollection) As DataObjectV34.Device.Address.CGroupAbbrCollection
		' An empty source gives an empty collection, and every source group is converted, with no
		' filtering.
		Dim destCollection As New DataObjectV34.Device.Address.CGroupAbbrCollection()

		Dim src As DataObjectV55.Device.Address.CGroupAbbr
		For Each src In sourceList
			destCollection.Add(CGroupAbbr.Convert(src))
		Next
		Return destCollection

	End Function

	''' <summary>
	''' CGroupAbbrの変換処理
	''' </summary>
	''' <param name="source">コンバートする元のデータ</param>
	''' <returns>コンバートしたデータ</returns> 
	''' <remarks></remarks>
	Public Shared Function Convert(ByVal source As DataObjectV55.Device.Address.CGroupAbbr) As DataObjectV34.Device.Address.CGroupAbbr

		Dim dest As New DataObjectV34.Device.Address.CGroupAbbr()
		'デフォルトデータ設定
		dest.SetDefault(True)

        dest.GroupAbbrNo = source.GroupAbbrNo
		dest.Name = source.Name
		dest.SendGroup = source.SendGroup
        ' A fresh list replaces the one SetDefault produced, so the result holds exactly the
        ' source numbers in source order. An empty source list gives an empty list.
        dest.AbbrNoList = New DataObjectV34.Device.Address.Parameter.CAbbrNoList
        Dim abbrno As String
        For Each abbrno In source.AbbrNoList
            dest.AbbrNoList.Add(abbrno)
        Next
        dest.Model = source.Model
        ' All three licence values are copied from the source here. CAbbr.ConvertItem differs: it
        ' fixes the use flag and the group number.
        dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
        dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
        dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence
		' The edit flag is mapped through Common.CCommon.GetEditFlag rather than copied.
		dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
		Return dest

	End Function

End Class
End Namespace
