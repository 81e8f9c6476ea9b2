Imports DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity

Namespace v5211toV20.UserAuth
	Public Class CAuthSetting

		''' <summary>
		''' IsNeedTrack goes only to the first, v5211toV30 step. The later steps get no such flag
		''' and work from what that step produced.
		''' </summary>
		Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.CAuthSetting, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CAuthSetting
			' chuyen doi du lieu
			Dim tmpItem As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting = V30toV23.UserAuth.CAuthSetting.ConvertItem( _
			v5211toV30.UserAuth.CAuthSetting.ConvertItem(source, Nothing, IsNeedTrack), _
			Nothing)
			' chuyen doi du lieu theo cau truc cua ban
			Return V23toV20.UserAuth.CAuthSetting.ConvertItem(tmpItem, dest)
		End Function



		''' <summary>
		''' Domain info takes no destination object, so the v2.0 value is the one the final step
		''' returns.
		''' </summary>
		Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
			' chuyen doi du lieu
			Dim tmpList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = V30toV23.UserAuth.CAuthSetting.ConvertList( _
			v5211toV30.UserAuth.CAuthSetting.ConvertList(source))
			Return V23toV20.UserAuth.CAuthSetting.ConvertList(tmpList)
		End Function

	End Class
End Namespace
