Imports Mk = DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth
Imports Connect = DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth
Imports Cvt = DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V42toV345.UserAuth

Namespace V42toV345.UserAuth

''' <summary>
''' user authentication setting convert.
''' </summary>
''' <remarks>
''' </remarks>
Public Class CAuthSetting

	''' <summary>
	''' convert CAuthSetting cache to session.
	''' </summary>
	''' <param name="source">CAuthSetting instance in cache</param>
	''' <param name="dest">empty CAuthSetting instance in session</param>
	''' <returns>CAuthSetting instance in session</returns>
	''' <remarks></remarks>
	Public Shared Function ConvertItem( _
			ByVal source As Connect.CAuthSetting _
			, ByRef dest As Mk.CAuthSetting _
		) As Mk.CAuthSetting
		' dest is ByRef, so an object the library assigns to it reaches the caller's variable as
		' well as the return value.
		Return Cvt.CAuthSetting.ConvertItem(source, dest)
	End Function

	''' <summary>
	''' convert CActiveDirectoryDomainInfo cache to session.
	''' </summary>
	''' <param name="source">CActiveDirectoryDomainInfo instance in cache</param>
	''' <returns>CActiveDirectoryDomainInfo instance in session</returns>
	''' <remarks></remarks>
	Public Shared Function ConvertList( _
			ByVal source As Connect.Parameter.CActiveDirectoryDomainInfo _
	) As Mk.Parameter.CActiveDirectoryDomainInfo
		' Takes a single domain info object and returns the instance the library builds from it.
		Return Cvt.CAuthSetting.ConvertList(source)
	End Function

End Class

End Namespace
