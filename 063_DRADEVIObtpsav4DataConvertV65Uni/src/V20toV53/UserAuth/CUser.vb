' Converts v2 user records, user collections, per-user authentication settings, and type and size
' counters to the V53 model. Each method chains the V20toV23, V23toV30 and V30toV53 converters.
' The first two stages receive Nothing as their destination, and only the last receives the
' caller's dest and, where present, the v2 application option. ConvertItem and
' ConvertAuthUserSetting then post-process the chained result: the v2 model keeps one
' IsEnableOther flag, and its value is copied onto six separate V53 function-limit flags,
' replacing whatever the chain produced for them. The counter methods are plain chains.
Namespace V20toV53.UserAuth

    Public Class CUser

        ''' <summary>
        ''' OpeClass
        ''' </summary>
        Public Shared Function CreateCollection( _
                ByVal sourceList As v2.DataObject.Device.UserAuth.CUserInfoCollection, _
                ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption _
            ) As v4.DataObjectV53.Device.UserAuth.CUserInfoCollection
            ' oAppOption is a v2 option object, yet only the V30toV53 stage receives it; the
            ' earlier stages run without it.
            Return V30toV53.UserAuth.CUser.CreateCollection( _
                v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection( _
                  v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList)), oAppOption)
        End Function

        ''' <summary>
        ''' OpeClass
        ''' </summary>
        Public Shared Function MoveCollection( _
                ByVal sourceList As v2.DataObject.Device.UserAuth.CUserInfoCollection, _
                ByRef destList As v4.DataObjectV53.Device.UserAuth.CUserInfoCollection, _
                ByVal intStartIndex As Integer, _
                ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption _
            ) As Integer
            ' Works like CTrack.MoveCollection: the source is raised to V30 as a new collection,
            ' then the final stage writes into destList from intStartIndex, and its integer result
            ' is returned as is.
            Return V30toV53.UserAuth.CUser.MoveCollection( _
                v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection( _
                  v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList)), destList, _
                 intStartIndex, oAppOption)
        End Function

        ''' <summary>
        ''' OpeClass
        ''' </summary>
        Public Shared Function ConvertItem( _
				ByVal source As v2.DataObject.Device.UserAuth.CUserInfo, _
				ByVal dest As v4.DataObjectV53.Device.UserAuth.CUserInfo, _
		        ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption _
		    ) As v4.DataObjectV53.Device.UserAuth.CUserInfo
            ' dest is ByVal, so a replacement made by the final stage is visible only through
            ' itemWork and the return value.
            Dim itemWork As v4.DataObjectV53.Device.UserAuth.CUserInfo = _
                V30toV53.UserAuth.CUser.ConvertItem( _
                v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem( _
                  v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertItem(source, Nothing), Nothing), dest, oAppOption)

            ' These six assignments read the v2 source directly, so
            ' source.AuthUserSetting.FunctionLimit must not be Nothing. Example: IsEnableOther =
            ' False turns off address manual input, scan to USB, mobile print, web browser, USB
            ' read and auth device in the result, even if the chain set some of them True.
            itemWork.AuthUserSetting.FunctionLimit.IsEnableAddressManualInput = source.AuthUserSetting.FunctionLimit.IsEnableOther
            itemWork.AuthUserSetting.FunctionLimit.IsEnableScanToUsb = source.AuthUserSetting.FunctionLimit.IsEnableOther
            itemWork.AuthUserSetting.FunctionLimit.IsEnableMobilePrint = source.AuthUserSetting.FunctionLimit.IsEnableOther
            itemWork.AuthUserSetting.FunctionLimit.IsEnableWebBrowser = source.AuthUserSetting.FunctionLimit.IsEnableOther
            itemWork.AuthUserSetting.FunctionLimit.IsEnableUsbRead = source.AuthUserSetting.FunctionLimit.IsEnableOther
            itemWork.AuthUserSetting.FunctionLimit.IsEnableAuthDevice = source.AuthUserSetting.FunctionLimit.IsEnableOther

            Return itemWork

		End Function

		''' <summary>
		''' OpeClass
		''' </summary>
		Public Shared Function ConvertAuthUserSetting( _
				ByVal source As v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting, _
				ByRef dest As v4.DataObjectV53.Device.UserAuth.Parameter.CAuthUserSetting, _
				ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption _
			) As v4.DataObjectV53.Device.UserAuth.Parameter.CAuthUserSetting

            ' Uses the same chain as ConvertItem, but for the settings object alone, with the
            ' caller's dest passed only to the final stage.
            Dim itemWork As v4.DataObjectV53.Device.UserAuth.Parameter.CAuthUserSetting = _
                 V30toV53.UserAuth.CUser.ConvertAuthUserSetting( _
                 v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting( _
                   v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing), Nothing), dest, oAppOption)

            ' Applies the same fan-out as ConvertItem, one level lower: each of the six flags ends
            ' equal to source.FunctionLimit.IsEnableOther. The two methods repeat the same six
            ' assignments, so a change to this mapping has to be made in both to keep their
            ' results alike.
            itemWork.FunctionLimit.IsEnableAddressManualInput = source.FunctionLimit.IsEnableOther
            itemWork.FunctionLimit.IsEnableScanToUsb = source.FunctionLimit.IsEnableOther
            itemWork.FunctionLimit.IsEnableMobilePrint = source.FunctionLimit.IsEnableOther
            itemWork.FunctionLimit.IsEnableWebBrowser = source.FunctionLimit.IsEnableOther
            itemWork.FunctionLimit.IsEnableUsbRead = source.FunctionLimit.IsEnableOther
            itemWork.FunctionLimit.IsEnableAuthDevice = source.FunctionLimit.IsEnableOther

            Return itemWork

		End Function

		''' <summary>
		''' OpeClass
		''' </summary>
		Public Shared Function ConvertTypeCounter( _
				ByVal source As v2.DataObject.Device.UserAuth.Parameter.CTypeCounter, _
				ByRef dest As v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter _
			) As v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter
            ' Counters need no post-processing; the chained result is returned unchanged.
            Return V30toV53.UserAuth.CUser.ConvertTypeCounter( _
                v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertTypeCounter( _
                  v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertTypeCounter(source, Nothing), Nothing), dest)
        End Function

		''' <summary>
		''' OpeClass
		''' </summary>
		Public Shared Function ConvertSizeCounter( _
				ByVal source As v2.DataObject.Device.UserAuth.Parameter.CSizeCounter, _
				ByRef dest As v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter _
			) As v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter
            Return V30toV53.UserAuth.CUser.ConvertSizeCounter( _
                v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertSizeCounter( _
                  v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertSizeCounter(source, Nothing), Nothing), dest)

        End Function

    End Class
End Namespace
