' Converts user-authentication data from v2 to V69 by running each value through the V20toV23,
' V23toV30 and V30toV69 converters in order; this covers shared auth settings, domain info, track
' records and counters, and user records and their counters. Intermediate stages get Nothing as
' their destination, so the caller's dest, app options and monochrome flag reach only the last
' stage. Move methods build the converted collection with the earlier stages' Create methods and
' leave the move into the destination list, starting at the given index, to the final stage. After
' the chain finishes, the user conversions overwrite six function-limit flags on the result with
' the source's single IsEnableOther value.
Namespace V20toV69.UserAuth
    ''' <summary>
    ''' Handles shared authentication settings and Active Directory domain info. The class keeps no
    ''' state, and each call runs the full chain.
    ''' </summary>
    Public Class CAuthSetting
        ''' <summary>認証共有設定のデータ変更</summary>
        Public Shared Function ConvertItem(ByVal source As v2.DataObject.Device.UserAuth.CAuthSetting,
                                           ByRef dest As v4.DataObjectV69.Device.UserAuth.CAuthSetting,
                                           ByVal IsMonochrome As Boolean) As v4.DataObjectV69.Device.UserAuth.CAuthSetting
            ' IsMonochrome goes only to the V30toV69 stage; the inner stages take just the value
            ' and a Nothing destination.
            Return v4.DataConvertV69.UnityToUnity.V30toV69.UserAuth.CAuthSetting.ConvertItem(
                v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem(
                    v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertItem(source, Nothing), Nothing), dest, IsMonochrome)
        End Function


        ''' <summary>ドメインリストのデータ変更</summary>
        Public Shared Function ConvertList(ByVal source As v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo,
                                           ByRef dest As v4.DataObjectV69.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As v4.DataObjectV69.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' Converts one CActiveDirectoryDomainInfo object rather than a collection type, with
            ' dest passed by reference only to the final stage.
            Return v4.DataConvertV69.UnityToUnity.V30toV69.UserAuth.CAuthSetting.ConvertList(
                v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList(
                    v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertList(source, Nothing), Nothing), dest)
        End Function


    End Class

    ''' <summary>
    ''' Handles track information: collections, single records, track settings, and type and size
    ''' counters. Each is converted through the same three stages.
    ''' </summary>
    Public Class CTrack
        ''' <summary>トラック情報リストの作成処理</summary>
        Public Shared Function CreateCollection(ByVal sourceList As v2.DataObject.Device.UserAuth.CTrackInfoCollection) As v4.DataObjectV69.Device.UserAuth.CTrackInfoCollection
            ' Each stage creates a fresh collection from the previous stage's collection, and the
            ' V30toV69 collection is returned to the caller.
            Return v4.DataConvertV69.UnityToUnity.V30toV69.UserAuth.CTrack.CreateCollection(
                v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(
                    v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList)))
        End Function

        ''' <summary>トラック情報リストの移し変え処理</summary>
        Public Shared Function MoveCollection(ByVal sourceList As v2.DataObject.Device.UserAuth.CTrackInfoCollection, ByRef destList As v4.DataObjectV69.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
            ' The first two stages make no Move call. The source is turned into a V30 collection
            ' with CreateCollection, and only V30toV69 MoveCollection places it into destList from
            ' intStartIndex, so the returned Integer comes from that final stage.
            Return v4.DataConvertV69.UnityToUnity.V30toV69.UserAuth.CTrack.MoveCollection(
                v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(
                    v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList)), destList, intStartIndex)

        End Function

        ''' <summary>CTrackInfoのデータ変更</summary>
        Public Shared Function ConvertItem(ByVal source As v2.DataObject.Device.UserAuth.CTrackInfo,
                                           ByVal dest As v4.DataObjectV69.Device.UserAuth.CTrackInfo) As v4.DataObjectV69.Device.UserAuth.CTrackInfo
            ' dest is taken by value here, so this method cannot reassign the caller's own
            ' variable; use the returned object.
            Return v4.DataConvertV69.UnityToUnity.V30toV69.UserAuth.CTrack.ConvertItem(
                v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertItem(
                    v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertItem(source, Nothing), Nothing), dest)
        End Function

        ''' <summary>トラック情報のデータ変更</summary>
        Public Shared Function ConvertTrackSetting(ByVal source As v2.DataObject.Device.UserAuth.Parameter.CTrackSetting,
                                                   ByRef dest As v4.DataObjectV69.Device.UserAuth.Parameter.CTrackSetting) As v4.DataObjectV69.Device.UserAuth.Parameter.CTrackSetting
            ' Track settings follow the same pattern, with dest reaching only the last stage.
            Return v4.DataConvertV69.UnityToUnity.V30toV69.UserAuth.CTrack.ConvertTrackSetting(
                v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTrackSetting(
                    v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTrackSetting(source, Nothing), Nothing), dest)
        End Function

        ''' <summary>CCounterのデータ変更</summary>
        Public Shared Function ConvertTypeCounter(ByVal source As v2.DataObject.Device.UserAuth.Parameter.CTypeCounter,
                                                  ByRef dest As v4.DataObjectV69.Device.UserAuth.Parameter.CTypeCounter) As v4.DataObjectV69.Device.UserAuth.Parameter.CTypeCounter
            ' The type and size counter methods use the CTrack converters at every stage,
            ' separately from the CUser counter methods of the same names.
            Return v4.DataConvertV69.UnityToUnity.V30toV69.UserAuth.CTrack.ConvertTypeCounter(
                v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter(
                    v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTypeCounter(source, Nothing), Nothing), dest)
        End Function

		''' <summary>CCounterのデータ変更</summary>
		Public Shared Function ConvertSizeCounter(ByVal source As v2.DataObject.Device.UserAuth.Parameter.CSizeCounter,
												  ByRef dest As v4.DataObjectV69.Device.UserAuth.Parameter.CSizeCounter) As v4.DataObjectV69.Device.UserAuth.Parameter.CSizeCounter
			Return v4.DataConvertV69.UnityToUnity.V30toV69.UserAuth.CTrack.ConvertSizeCounter(
				v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter(
					v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertSizeCounter(source, Nothing), Nothing), dest)
		End Function
	End Class

    ''' <summary>
    ''' Handles user information: collections, single users, per-user auth settings and counters.
    ''' oAppOption is passed to the final stage for everything except the counters.
    ''' </summary>
    Public Class CUser
        ''' <summary>ユーザー情報リストの作成処理</summary>
        Public Shared Function CreateCollection(ByVal sourceList As v2.DataObject.Device.UserAuth.CUserInfoCollection,
                                                ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As v4.DataObjectV69.Device.UserAuth.CUserInfoCollection
            ' Only the V30toV69 stage receives oAppOption; the earlier CreateCollection calls take
            ' just the list.
            Return v4.DataConvertV69.UnityToUnity.V30toV69.UserAuth.CUser.CreateCollection(
                v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(
                    v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList)), oAppOption)

        End Function

        ''' <summary>ユーザー情報リストの移し変え処理</summary>
        Public Shared Function MoveCollection(ByVal sourceList As v2.DataObject.Device.UserAuth.CUserInfoCollection,
                                               ByRef destList As v4.DataObjectV69.Device.UserAuth.CUserInfoCollection,
                                               ByVal intStartIndex As Integer,
                                               ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer
            ' As in CTrack, the first two stages build collections. Only the final stage moves
            ' them into destList starting at intStartIndex and returns its Integer result.
            Return v4.DataConvertV69.UnityToUnity.V30toV69.UserAuth.CUser.MoveCollection(
            v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(
            v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList)), destList, intStartIndex, oAppOption)

        End Function

        ''' <summary>CUserInfoのデータ変更</summary>
        Public Shared Function ConvertItem(ByVal source As v2.DataObject.Device.UserAuth.CUserInfo,
										   ByVal dest As v4.DataObjectV69.Device.UserAuth.CUserInfo,
										   ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As v4.DataObjectV69.Device.UserAuth.CUserInfo
			' dest is taken by value, as in CTrack.ConvertItem. The chain result is kept in a
			' variable so that flags can be adjusted before it is returned.
			Dim tempDestination = v4.DataConvertV69.UnityToUnity.V30toV69.UserAuth.CUser.ConvertItem(
				v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem(
					v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertItem(source, Nothing), Nothing), dest, oAppOption)
			' Each of these six function-limit flags is set from the original v2 source's
			' IsEnableOther, not from the chained result, so whatever the stages put there is
			' overwritten; for example, IsEnableOther False leaves all six False. This must follow
			' the chain call, and it needs AuthUserSetting and FunctionLimit to be set on both
			' source and result, or a NullReferenceException is thrown.
			tempDestination.AuthUserSetting.FunctionLimit.IsEnableAddressManualInput = source.AuthUserSetting.FunctionLimit.IsEnableOther
			tempDestination.AuthUserSetting.FunctionLimit.IsEnableScanToUsb = source.AuthUserSetting.FunctionLimit.IsEnableOther
			tempDestination.AuthUserSetting.FunctionLimit.IsEnableMobilePrint = source.AuthUserSetting.FunctionLimit.IsEnableOther
			tempDestination.AuthUserSetting.FunctionLimit.IsEnableWebBrowser = source.AuthUserSetting.FunctionLimit.IsEnableOther
			tempDestination.AuthUserSetting.FunctionLimit.IsEnableUsbRead = source.AuthUserSetting.FunctionLimit.IsEnableOther
			tempDestination.AuthUserSetting.FunctionLimit.IsEnableAuthDevice = source.AuthUserSetting.FunctionLimit.IsEnableOther
			Return tempDestination
		End Function

        ''' <summary>ユーザー情報のデータ変更</summary>
        Public Shared Function ConvertAuthUserSetting(ByVal source As v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting,
                                                      ByRef dest As v4.DataObjectV69.Device.UserAuth.Parameter.CAuthUserSetting,
                                                      ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As v4.DataObjectV69.Device.UserAuth.Parameter.CAuthUserSetting
            ' Runs the same chain for the per-user auth setting alone, with dest and oAppOption
            ' given to the final stage.
            Dim tempDestination = v4.DataConvertV69.UnityToUnity.V30toV69.UserAuth.CUser.ConvertAuthUserSetting(
                v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting(
                    v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing), Nothing), dest, oAppOption)
            ' Applies the same six-flag override as ConvertItem, directly on FunctionLimit; both
            ' methods copy the same six flags, so a change to one list belongs in the other.
            tempDestination.FunctionLimit.IsEnableAddressManualInput = source.FunctionLimit.IsEnableOther
            tempDestination.FunctionLimit.IsEnableScanToUsb = source.FunctionLimit.IsEnableOther
            tempDestination.FunctionLimit.IsEnableMobilePrint = source.FunctionLimit.IsEnableOther
            tempDestination.FunctionLimit.IsEnableWebBrowser = source.FunctionLimit.IsEnableOther
            tempDestination.FunctionLimit.IsEnableUsbRead = source.FunctionLimit.IsEnableOther
            tempDestination.FunctionLimit.IsEnableAuthDevice = source.FunctionLimit.IsEnableOther
            Return tempDestination
        End Function

        ''' <summary>CCounterのデータ変更</summary>
        Public Shared Function ConvertTypeCounter(ByVal source As v2.DataObject.Device.UserAuth.Parameter.CTypeCounter,
                                                 ByRef dest As v4.DataObjectV69.Device.UserAuth.Parameter.CTypeCounter) As v4.DataObjectV69.Device.UserAuth.Parameter.CTypeCounter
            ' User counters use the CUser converters at each stage, unlike the CTrack counter
            ' methods of the same names.
            Return v4.DataConvertV69.UnityToUnity.V30toV69.UserAuth.CUser.ConvertTypeCounter(
                v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertTypeCounter(
                v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertTypeCounter(source, Nothing), Nothing), dest)
        End Function

		''' <summary>CCounterのデータ変更</summary>
		Public Shared Function ConvertSizeCounter(ByVal source As v2.DataObject.Device.UserAuth.Parameter.CSizeCounter,
												 ByRef dest As v4.DataObjectV69.Device.UserAuth.Parameter.CSizeCounter) As v4.DataObjectV69.Device.UserAuth.Parameter.CSizeCounter
			' Size counters use the same chain, with dest going to the final stage only.
			Return v4.DataConvertV69.UnityToUnity.V30toV69.UserAuth.CUser.ConvertSizeCounter(
				v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertSizeCounter(
				v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertSizeCounter(source, Nothing), Nothing), dest)
		End Function
	End Class
End Namespace
