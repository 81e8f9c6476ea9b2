' Converts V421 group-abbreviation records into new V54 objects, one at a time or as a whole
' collection. The collection overload builds a fresh V54 collection and sends each source item, in
' enumeration order, through the single-item overload. That overload starts from the V54 defaults
' and then copies the number, name, send group, abbreviation list, model, refer-licence values and
' edit flag.
Namespace V421toV54.Address
''' -----------------------------------------------------------------------------
''' Project	 : SETTING_COLLECTION
''' Class	 : DataConvert.UnityToUnity.V421toV54.Address.CGroupAbbr
''' 
''' -----------------------------------------------------------------------------
''' <summary>
''' CGroupAbbrのデータコンバートをするクラス
''' </summary>
''' <remarks>
''' </remarks>
''' -----------------------------------------------------------------------------
Public Class CGroupAbbr

#Region "Public Method"

	''' -----------------------------------------------------------------------------
	''' <summary>
	''' データコレクションを変換する（Optimam用）
	''' </summary>
	''' <param name="sourceList">変換元</param>
	''' <returns>変換後のデータコレクション</returns>
	''' <remarks>
	''' </remarks>
	''' -----------------------------------------------------------------------------
	Public Shared Function Convert(ByVal sourceList As DataObjectV421.Device.Address.CGroupAbbrCollection) As DataObjectV54.Device.Address.CGroupAbbrCollection

		Dim dest As New DataObjectV54.Device.Address.CGroupAbbrCollection

		' An empty source list yields an empty collection, but the source list itself must not be
		' Nothing because For Each enumerates it directly.
		For Each item As DataObjectV421.Device.Address.CGroupAbbr In sourceList
			dest.Add(CGroupAbbr.Convert(item))
		Next

		Return dest

	End Function

	''' -----------------------------------------------------------------------------
	''' <summary>
	''' データを変換する（Optimam用）
	''' </summary>
	''' <param name="source">変換元</param>
	''' <returns>変換後のデータ</returns>
	''' <remarks>
	''' </remarks>
	''' -----------------------------------------------------------------------------
	Public Shared Function Convert(ByVal source As DataObjectV421.Device.Address.CGroupAbbr) As DataObjectV54.Device.Address.CGroupAbbr

		Dim dest As New DataObjectV54.Device.Address.CGroupAbbr()

		' Defaults are applied first so that any V54 property this method does not assign keeps
		' its default value.
		dest.SetDefault(True)

		With dest
			.GroupAbbrNo = source.GroupAbbrNo
			.Name = source.Name
			.SendGroup = source.SendGroup

			' A new list is built and filled string by string, so the destination does not hold
			' the source's list object.
			.AbbrNoList = New DataObjectV54.Device.Address.Parameter.CAbbrNoList
			For Each value As String In source.AbbrNoList
				.AbbrNoList.Add(value)
			Next

			.Model = source.Model

			' The refer-licence values are written one by one onto the ReferLicence object that
			' dest already holds; that object is not replaced.
			.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
			.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
			.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence
			'編集フラグ
			.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
		End With

		Return dest

	End Function

#End Region

End Class
End Namespace
