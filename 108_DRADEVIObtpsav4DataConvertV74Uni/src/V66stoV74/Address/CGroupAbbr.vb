' Converts V66s group speed-dial entries into V74 CGroupAbbr objects, either one at a time or as a
' whole collection. The collection overload calls the single-item overload for each source group
' in source order, so an empty source gives an empty collection. Each item starts from V74
' defaults and then takes the source's number, name, send group, member numbers, model and
' reference licence fields.
#Region " CGroupAbbr "

Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V66stoV74.Common
Namespace V66stoV74.Address
	''' <summary>
	''' コピーマシン用　グループ作成関連の変換クラス
	''' </summary>
	''' <remarks></remarks>
Public Class CGroupAbbr

	''' <summary>
	''' アドレス帳グループ変換関数（リスト指定）
	''' </summary>
    ''' <param name="sourceList">変換前アドレス帳リスト情報</param>
    ''' <returns>変換後アドレス帳リスト情報</returns>
    ''' <remarks></remarks>
    Public Shared Function Convert(ByVal sourceList As DataObjectV66s.Device.Address.CGroupAbbrCollection) As CGroupAbbrCollection
		Dim destList As New CGroupAbbrCollection
		For Each srcGroup As DataObjectV66s.Device.Address.CGroupAbbr In sourceList
			destList.Add(Convert(srcGroup))
		Next
		Return destList
	End Function
	''' <summary>
	''' アドレス帳グループ変換関数
	''' </summary>
    ''' <param name="source">変換前グループ情報</param>
    ''' <returns>変換後グループ情報</returns>
    ''' <remarks></remarks>
    Public Shared Function Convert(ByVal source As DataObjectV66s.Device.Address.CGroupAbbr) As DataObjectV74.Device.Address.CGroupAbbr
		Dim dest As New DataObjectV74.Device.Address.CGroupAbbr
		' Defaults go in first, so V74 fields with no V66s counterpart keep their default values.
		dest.SetDefault(True)
		dest.GroupAbbrNo = source.GroupAbbrNo
        dest.Name = source.Name
        dest.SendGroup = source.SendGroup
        'V4Eのデータ形式にて渡す
        dest.AbbrNoList = New CAbbrNoList
		For Each AbbrNo As String In source.AbbrNoList
			dest.AbbrNoList.Add(AbbrNo)
		Next
		dest.Model = source.Model
		dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
		dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
		dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence

		' The edit flag is mapped through CCommon.GetEditFlag rather than copied as it is.
		dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)

		Return dest
	End Function
End Class
End Namespace
#End Region
