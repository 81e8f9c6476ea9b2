' Converts user-authentication settings and Active Directory domain info from the 3.22 object
' model to the 2.0 model by chaining three converters: 3.22 to 4.0, then 4.0 to 2.3, then 2.3 to
' 2.0. No field mapping happens here; each method only holds the intermediate objects in locals
' and hands them to the next stage, so a change to how a field maps must be made in the stage
' converter that handles it.
Option Explicit On
Option Strict On

Namespace V322toV20.UserAuth
	''' <summary>
	''' data conversion class
	''' </summary>
	Public Class CAuthSetting

		''' <summary>
		''' For Auth User setting
		''' </summary>
		''' <param name="source"></param>
		''' <param name="dest"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CAuthSetting, _
								ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CAuthSetting) _
							 As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CAuthSetting
			Dim v4Data As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CAuthSetting
			' Nothing is passed as the destination, so the 4.0 stage gets no existing object to
			' fill; only the last stage ever sees the caller's dest.
			v4Data = DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V322toV40.UserAuth.CAuthSetting.ConvertItem(source, Nothing)
			Dim intermediate As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting
			intermediate = DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V40toV23.UserAuth.CAuthSetting.ConvertItem(v4Data, Nothing)
			' dest is ByRef here and is forwarded ByRef, so if the 2.3-to-2.0 converter assigns a
			' new object, the caller's variable is replaced as well.
			Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertItem(intermediate, dest)
		End Function

		''' <summary>
		''' Follows the same three-stage route as ConvertItem but takes no destination, so the
		''' result reaches the caller only through the return value.
		''' </summary>
		Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
									As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
			Dim v4Data As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
			v4Data = DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V322toV40.UserAuth.CAuthSetting.ConvertList(source)
			Dim result As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
			result = DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V40toV23.UserAuth.CAuthSetting.ConvertList(v4Data)
			Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertList(result)
		End Function

	End Class
End Namespace
