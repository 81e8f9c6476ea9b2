' Converts V53 device data into the V20 object model by chaining existing converters rather than
' mapping fields itself. Each method first runs the V53-to-V30 converter, feeds that result to the
' V30-to-V23 converter, and hands the V23 object to the V23-to-V20 converter for the value it
' returns. Only the first stage receives oAppOption or IsNeedTrack. Only the last stage receives
' the caller's dest or destList, so the intermediate stages are called with Nothing as their
' destination. The only direct field mapping is the basic device identity copy.
Imports DRADEVIO.bt.psa.v4.DataObjectV53
Imports DRADEVIO.bt.psa.v4.DataConvertV61.UnityToUnity.V30ToV23
Imports DRADEVIO.bt.psa.v4.DataConvertV61.UnityToUnity.V53ToV30

Namespace V53toV20
	Public Class CConvertDevice
		''' <summary>
		''' Builds a new V20 device and copies six identity fields one to one; the values are
		''' assigned unchanged, so the firmware version, addresses and names read exactly as the V53
		''' device holds them.
		''' </summary>
		Public Shared Function DeviceToV20(ByVal _Device As CDevice) As v2.DataObject.CDevice
			Dim dev As New v2.DataObject.CDevice()
			dev.FWVersion = _Device.FWVersion
			dev.HostAddress = _Device.HostAddress
			dev.MacAddress = _Device.MacAddress
			dev.ModelName = _Device.ModelName
			dev.SysName = _Device.SysName
			dev.SysObjectId = _Device.SysObjectId
			Return dev
		End Function

		''' <summary>
		''' Runs the full device data through three stages; oAppOption goes only to the V53-to-V30
		''' stage, because neither later stage takes options.
		''' </summary>
		Public Shared Function DataDataToV20(ByVal source As Device.CDeviceData, oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As v2.DataObject.Device.CDeviceData
			'to v23 ------------------------------------------------
			Dim v23dev As v2.DataObjectV23.Device.CDeviceData = UnityToUnity.V30ToV23.CConvertDevice.DataDataToV23(UnityToUnity.V53ToV30.CConvertDevice.DataDataToV30(source, oAppOption))

			'to v20 ------------------------------------------------
			Return v2.DataConvertV23.UnityToUnity.V23toV20.CConvertDevice.DataDataToV23(v23dev)
		End Function
	End Class
End Namespace

Namespace V53toV20.UserAuth
	''' <summary>
	''' Authentication settings and their domain info go through the same three-stage chain as
	''' device data, and no field is handled here.
	''' </summary>
	Public Class CAuthSetting

		''' <summary>
		''' IsNeedTrack is passed only to the V53-to-V30 stage, so whatever that stage keeps or
		''' drops is all the later stages see; dest is used only by the final V23-to-V20 step.
		''' </summary>
		Public Shared Function ConvertItem(ByVal source As Device.UserAuth.CAuthSetting, ByRef dest As v2.DataObject.Device.UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean) As v2.DataObject.Device.UserAuth.CAuthSetting

			' Passing Nothing as the destination to the first two stages means no caller object is
			' written before the last step.
			Dim v30am As v2.DataObjectV23.Device.UserAuth.CAuthSetting = UnityToUnity.V30ToV23.UserAuth.CAuthSetting.ConvertItem(UnityToUnity.V53ToV30.UserAuth.CAuthSetting.ConvertItem(source, Nothing, IsNeedTrack), Nothing)

			Return v2.DataConvertV23.UnityToUnity.V23ToV20.UserAuth.CAuthSetting.ConvertItem(v30am, dest)
		End Function

		''' <summary>
		''' This uses the same chain for the Active Directory domain info parameter; there is no
		''' destination argument, so the result is whatever object the final stage returns.
		''' </summary>
		Public Shared Function ConvertList(ByVal source As Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

			Dim v30am As v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = UnityToUnity.V30ToV23.UserAuth.CAuthSetting.ConvertList(UnityToUnity.V53ToV30.UserAuth.CAuthSetting.ConvertList(source))

			Return v2.DataConvertV23.UnityToUnity.V23ToV20.UserAuth.CAuthSetting.ConvertList(v30am)
		End Function

	End Class

	''' <summary>
	''' Each method forwards to the method of the same name in the V53-to-V30, V30-to-V23 and
	''' V23-to-V20 CTrack converters, in that order.
	''' </summary>
	Public Class CTrack
		Public Shared Function CreateCollection(ByVal sourceList As Device.UserAuth.CTrackInfoCollection) As v2.DataObject.Device.UserAuth.CTrackInfoCollection

			Dim v30am As v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection = UnityToUnity.V30ToV23.UserAuth.CTrack.CreateCollection(UnityToUnity.V53ToV30.UserAuth.CTrack.CreateCollection(sourceList))

			Return v2.DataConvertV23.UnityToUnity.V23ToV20.UserAuth.CTrack.CreateCollection(v30am)
		End Function

		''' <summary>
		''' Only the last stage moves items into destList at intStartIndex; the earlier stages build
		''' whole new collections with CreateCollection, so the full source list is converted twice
		''' before any item reaches destList. The Integer returned comes unchanged from the
		''' V23-to-V20 MoveCollection.
		''' </summary>
		Public Shared Function MoveCollection(ByVal sourceList As Device.UserAuth.CTrackInfoCollection, ByRef destList As v2.DataObject.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer

			Dim v30am As v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection = UnityToUnity.V30ToV23.UserAuth.CTrack.CreateCollection(UnityToUnity.V53ToV30.UserAuth.CTrack.CreateCollection(sourceList))

			Return v2.DataConvertV23.UnityToUnity.V23ToV20.UserAuth.CTrack.MoveCollection(v30am, destList, intStartIndex)
		End Function

		''' <summary>
		''' dest is ByVal here, unlike in the setting and counter methods, so the final stage can
		''' fill the object it is given but cannot hand the caller a replacement reference.
		''' </summary>
		Public Shared Function ConvertItem(ByVal source As Device.UserAuth.CTrackInfo, ByVal dest As v2.DataObject.Device.UserAuth.CTrackInfo) As v2.DataObject.Device.UserAuth.CTrackInfo

			Dim v30am As v2.DataObjectV23.Device.UserAuth.CTrackInfo = UnityToUnity.V30ToV23.UserAuth.CTrack.ConvertItem(UnityToUnity.V53ToV30.UserAuth.CTrack.ConvertItem(source, Nothing), Nothing)

			Return v2.DataConvertV23.UnityToUnity.V23ToV20.UserAuth.CTrack.ConvertItem(v30am, dest)
		End Function

		''' <summary>
		''' Track settings and the counters below follow the same rule: the intermediate stages get
		''' Nothing, and the caller's ByRef dest reaches only the V23-to-V20 step.
		''' </summary>
		Public Shared Function ConvertTrackSetting(ByVal source As Device.UserAuth.Parameter.CTrackSetting, ByRef dest As v2.DataObject.Device.UserAuth.Parameter.CTrackSetting) As v2.DataObject.Device.UserAuth.Parameter.CTrackSetting

			Dim v30am As v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting = UnityToUnity.V30ToV23.UserAuth.CTrack.ConvertTrackSetting(UnityToUnity.V53ToV30.UserAuth.CTrack.ConvertTrackSetting(source, Nothing), Nothing)

			Return v2.DataConvertV23.UnityToUnity.V23ToV20.UserAuth.CTrack.ConvertTrackSetting(v30am, dest)
		End Function

		Public Shared Function ConvertTypeCounter(ByVal source As Device.UserAuth.Parameter.CTypeCounter, ByRef dest As v2.DataObject.Device.UserAuth.Parameter.CTypeCounter) As v2.DataObject.Device.UserAuth.Parameter.CTypeCounter

			Dim v30am As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = UnityToUnity.V30ToV23.UserAuth.CTrack.ConvertTypeCounter(UnityToUnity.V53ToV30.UserAuth.CTrack.ConvertTypeCounter(source, Nothing), Nothing)

			Return v2.DataConvertV23.UnityToUnity.V23ToV20.UserAuth.CTrack.ConvertTypeCounter(v30am, dest)
		End Function

		Public Shared Function ConvertSizeCounter(ByVal source As Device.UserAuth.Parameter.CSizeCounter, ByRef dest As v2.DataObject.Device.UserAuth.Parameter.CSizeCounter) As v2.DataObject.Device.UserAuth.Parameter.CSizeCounter

			Dim v30am As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = UnityToUnity.V30ToV23.UserAuth.CTrack.ConvertSizeCounter(UnityToUnity.V53ToV30.UserAuth.CTrack.ConvertSizeCounter(source, Nothing), Nothing)

			Return v2.DataConvertV23.UnityToUnity.V23ToV20.UserAuth.CTrack.ConvertSizeCounter(v30am, dest)
		End Function

	End Class

	''' <summary>
	''' User data differs from track data in that oAppOption is passed to the V53-to-V30 stage for
	''' collections, items and auth user settings, but not for the counter methods.
	''' </summary>
	Public Class CUser

		Public Shared Function CreateCollection(ByVal sourceList As Device.UserAuth.CUserInfoCollection, oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As v2.DataObject.Device.UserAuth.CUserInfoCollection

			Dim v30am As v2.DataObjectV23.Device.UserAuth.CUserInfoCollection = UnityToUnity.V30ToV23.UserAuth.CUser.CreateCollection(UnityToUnity.V53ToV30.UserAuth.CUser.CreateCollection(sourceList, oAppOption))

			Return v2.DataConvertV23.UnityToUnity.V23ToV20.UserAuth.CUser.CreateCollection(v30am)
		End Function

		''' <summary>
		''' As with CTrack.MoveCollection, the full list is converted through two CreateCollection
		''' stages first, and only the final stage uses destList and intStartIndex; oAppOption
		''' applies to the first stage only.
		''' </summary>
		Public Shared Function MoveCollection(ByVal sourceList As Device.UserAuth.CUserInfoCollection, ByRef destList As v2.DataObject.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer, oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer

			Dim v30am As v2.DataObjectV23.Device.UserAuth.CUserInfoCollection = UnityToUnity.V30ToV23.UserAuth.CUser.CreateCollection(UnityToUnity.V53ToV30.UserAuth.CUser.CreateCollection(sourceList, oAppOption))

			Return v2.DataConvertV23.UnityToUnity.V23ToV20.UserAuth.CUser.MoveCollection(v30am, destList, intStartIndex)
		End Function

		''' <summary>
		''' dest is ByVal, so the caller keeps its own reference; oAppOption reaches only the
		''' V53-to-V30 conversion.
		''' </summary>
		Public Shared Function ConvertItem(ByVal source As Device.UserAuth.CUserInfo, ByVal dest As v2.DataObject.Device.UserAuth.CUserInfo, oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As v2.DataObject.Device.UserAuth.CUserInfo

			Dim v30am As v2.DataObjectV23.Device.UserAuth.CUserInfo = UnityToUnity.V30ToV23.UserAuth.CUser.ConvertItem(UnityToUnity.V53ToV30.UserAuth.CUser.ConvertItem(source, Nothing, oAppOption), Nothing)

			Return v2.DataConvertV23.UnityToUnity.V23ToV20.UserAuth.CUser.ConvertItem(v30am, dest)
		End Function

		Public Shared Function ConvertAuthUserSetting(ByVal source As Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting, oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting

			Dim v30am As v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting = UnityToUnity.V30ToV23.UserAuth.CUser.ConvertAuthUserSetting(UnityToUnity.V53ToV30.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing, oAppOption), Nothing)

			Return v2.DataConvertV23.UnityToUnity.V23ToV20.UserAuth.CUser.ConvertAuthUserSetting(v30am, dest)
		End Function

		''' <summary>
		''' No oAppOption is passed to any stage of the counter conversions.
		''' </summary>
		Public Shared Function ConvertTypeCounter(ByVal source As Device.UserAuth.Parameter.CTypeCounter, ByRef dest As v2.DataObject.Device.UserAuth.Parameter.CTypeCounter) As v2.DataObject.Device.UserAuth.Parameter.CTypeCounter

			Dim v30am As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = UnityToUnity.V30ToV23.UserAuth.CUser.ConvertTypeCounter(UnityToUnity.V53ToV30.UserAuth.CUser.ConvertTypeCounter(source, Nothing), Nothing)

			Return v2.DataConvertV23.UnityToUnity.V23ToV20.UserAuth.CUser.ConvertTypeCounter(v30am, dest)
		End Function

		Public Shared Function ConvertSizeCounter(ByVal source As Device.UserAuth.Parameter.CSizeCounter, ByRef dest As v2.DataObject.Device.UserAuth.Parameter.CSizeCounter) As v2.DataObject.Device.UserAuth.Parameter.CSizeCounter

			Dim v30am As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = UnityToUnity.V30ToV23.UserAuth.CUser.ConvertSizeCounter(UnityToUnity.V53ToV30.UserAuth.CUser.ConvertSizeCounter(source, Nothing), Nothing)

			Return v2.DataConvertV23.UnityToUnity.V23ToV20.UserAuth.CUser.ConvertSizeCounter(v30am, dest)
		End Function
	End Class
End Namespace
