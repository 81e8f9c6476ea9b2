Imports sc = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth
Imports da = DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth
Imports ac = DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.Parameter
Imports v30 = DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V30toV613.UserAuth
Imports v23 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth
Namespace V23toV613.UserAuth
''' <summary>
''' Converts user account data from the V23 model to the V613 model in two hops. The v23 alias takes
''' V23 to V30, then the v30 alias takes V30 to V613. The V30 model sits between the two hops, so
''' the order of the calls cannot be swapped.
''' </summary>
Public Class CUser

    ''' <summary>
    ''' The app option is used only by the second hop, because the V23 to V30 step takes none. The
    ''' first hop converts the whole list, so for a while the V23, V30 and V613 lists are all held
    ''' at once.
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.CUserInfoCollection
        '----------------------------------------------------------------------------
        '	Convert source To dest
        '	Source	sourceList		:Source Object
        '	Return					:Converted Object
        '----------------------------------------------------------------------------
        Dim oTempObject As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection = _
                v23.CUser.CreateCollection(sourceList)

        ' This step only ever sees the V30 copy, never the V23 source, so any V23 data the first
        ' hop drops cannot be recovered here.
        Dim result As DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.CUserInfoCollection = _
         v30.CUser.CreateCollection(oTempObject, oAppOption)

        Return result
    End Function

    ''' <summary>
    ''' The whole sourceList is converted to V30 before intStartIndex is applied. The start index,
    ''' destList and app option go only to the second hop, and its return value is returned
    ''' unchanged.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection, _
            ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.CUserInfoCollection, _
            ByVal intStartIndex As Integer, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer
        '----------------------------------------------------------------------------
        '	Move	source To dest
        '	Source	sourceList		:Source Object
        '			destList		:Out Object
        '			intStartIndex	:Convert Start Index
        '	Return					:Out Cout
        '----------------------------------------------------------------------------
        Return v30.CUser.MoveCollection(v23.CUser.CreateCollection(sourceList), destList, intStartIndex, oAppOption)
    End Function


	''' <summary>
	''' Convert from V23 to V613 UserInfo object
	''' </summary>
	''' <param name="source">UserInfo object to convert</param>
	''' <param name="dest">Converted object</param>
	''' <returns>Converted object</returns>
	''' <remarks></remarks>
	Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfo, ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.CUserInfo, _
    ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.CUserInfo

		' Nothing is given as the first hop's dest, so the V30 object is always a new temporary.
		' The caller's dest is only used by the second hop.
		Dim oTempObj As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfo = v23.CUser.ConvertItem(source, Nothing)

		Dim result As DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.CUserInfo = v30.CUser.ConvertItem(oTempObj, dest, oAppOption)


		Return result

	End Function

	''' <summary>
	''' Convert from V23 to V613 object AuthUserSetting
	''' </summary>
	''' <param name="source">the object need to convert</param>
	''' <param name="dest">the object score the value converted</param>
	''' <returns>the value converted</returns>
	Public Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting, _
	ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.Parameter.CAuthUserSetting

		' The first hop always gets Nothing as its dest, so the caller's dest only reaches the V30
		' to V613 step.
		Dim oTempObject As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting = v23.CUser.ConvertAuthUserSetting(source, Nothing)
		Dim oConvertObject As DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.Parameter.CAuthUserSetting = v30.CUser.ConvertAuthUserSetting(oTempObject, dest, oAppOption)
		Return oConvertObject

	End Function
	''' <summary>
	''' Convert from V23 to V613 object TypeCounter
	''' </summary>
	''' <param name="source">the object need to convert</param>
	''' <param name="dest">the object score the value converted</param>
	''' <returns>the value converted</returns>
	Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter, _
	ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.Parameter.CTypeCounter) _
	As DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.Parameter.CTypeCounter
		' Neither hop takes an app option for type counters, so this chain has no option-dependent
		' path.
		Dim oTempObject As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = v23.CUser.ConvertTypeCounter(source, Nothing)
		Dim oConvertObject As DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.Parameter.CTypeCounter = v30.CUser.ConvertTypeCounter(oTempObject, dest)
		Return oConvertObject
	End Function

	''' <summary>
	''' Convert from V23 to V613 object  in SizeCounter
	''' </summary>
	''' <param name="source">the object need to convert</param>
	''' <param name="dest">the object score the value converted</param>
	''' <returns>the value converted</returns>
	Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter, _
	ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.Parameter.CSizeCounter
		' As with the type counters, the V30 temporary is built without a dest and without an app
		' option.
		Dim oTempObject As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = v23.CUser.ConvertSizeCounter(source, Nothing)
		Dim oConvertObject As DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.Parameter.CSizeCounter = v30.CUser.ConvertSizeCounter(oTempObject, dest)
		Return oConvertObject
	End Function


End Class
End Namespace
