' Converts user information records, their collection, and the authenticated-user setting, type
' counter and size counter parameters from the V23 model to V322. Every method first calls the
' same-named method of the V23toV40 CUser converter and feeds its V40 output to the V40toV322
' CUser converter. No state is shared, so calls are independent. CreateCollection yields the
' collection that the second stage returns. MoveCollection passes a caller-supplied destList and
' intStartIndex to the second stage.
Namespace V23toV322.UserAuth
	Public Class CUser

#Region "Create Collection"
		Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection) As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CUserInfoCollection

            ' Because the calls are nested, the V40 collection is built first and then converted.
            ' The outer result is returned without further change.
            Dim list As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CUserInfoCollection = _
            DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V40toV322.UserAuth.CUser.CreateCollection( _
            DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V23toV40.UserAuth.CUser.CreateCollection(sourceList))

            Return list
        End Function
#End Region

#Region "Move Collection"
		Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection, _
	  ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer) As Integer

            ' Only the source goes through V40. It is built by the first stage's CreateCollection,
            ' so intStartIndex does not affect the intermediate.
            Dim outlist As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CUserInfoCollection = _
            DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V23toV40.UserAuth.CUser.CreateCollection(sourceList)

            ' destList and intStartIndex are handed to the second stage as given, and its Integer
            ' result is returned unchanged.
            Dim iRet As Integer = DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V40toV322.UserAuth.CUser.MoveCollection(outlist, destList, intStartIndex)

            Return iRet
        End Function
#End Region

#Region "Chenge Item"
		''' <summary>
		''' dest is ByVal here, as in CTrack.ConvertItem, so this call never replaces the caller's
		''' variable. The converted user is available only through the return value.
		''' </summary>
		Public Overloads Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfo, ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CUserInfo) As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CUserInfo

            Dim rsust As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CUserInfo
            ' Nothing goes to the first stage, which supplies the V40 user info, and dest goes
            ' only to the second stage.
            rsust = DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V40toV322.UserAuth.CUser.ConvertItem( _
            DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V23toV40.UserAuth.CUser.ConvertItem(source, Nothing), dest)

            Return rsust

        End Function
#End Region

#Region "Chenge ConvertAuthUserSetting"
		Public Overloads Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting, _
					  ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CAuthUserSetting) As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CAuthUserSetting

            Dim rsust As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CAuthUserSetting
            ' The authenticated-user setting uses the same chain, with the ByRef dest forwarded
            ' only to the second stage.
            rsust = DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V40toV322.UserAuth.CUser.ConvertAuthUserSetting( _
            DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V23toV40.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing), dest)

            Return rsust

        End Function
#End Region

#Region "Chenge ConvertTypeCounter"
		Public Overloads Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter, _
	 ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CTypeCounter

            Dim rsust As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CTypeCounter
            ' This method takes the same V23 type as CTrack.ConvertTypeCounter, but it calls the
            ' CUser converters on both stages. Which converters run therefore depends on the class
            ' the caller goes through.
            rsust = DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V40toV322.UserAuth.CUser.ConvertTypeCounter( _
            DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V23toV40.UserAuth.CUser.ConvertTypeCounter(source, Nothing), dest)

            Return rsust

        End Function
#End Region

#Region "Chenge ConvertSizeCounter"	
		Public Overloads Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter, _
	 ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CSizeCounter


            Dim rsust As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CSizeCounter
            ' Size counters follow the same pattern as type counters: Nothing goes to the V23toV40
            ' CUser step, dest goes to the V40toV322 CUser step, and that step's return is the
            ' result.
            rsust = DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V40toV322.UserAuth.CUser.ConvertSizeCounter( _
            DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V23toV40.UserAuth.CUser.ConvertSizeCounter(source, Nothing), dest)

            Return rsust

        End Function
#End Region

	End Class
End Namespace
