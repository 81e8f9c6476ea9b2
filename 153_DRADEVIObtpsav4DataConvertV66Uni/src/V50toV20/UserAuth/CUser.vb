' Converts user information, authentication user settings and type and size counters from V50
' objects to V20 ones by running each through the V50-to-V30, V30-to-V23 and V23-to-V20 converters
' of the same name, in that order. The application option object reaches only the first step;
' later steps receive just the V30 or V23 result. The collection methods convert the entire source
' collection before the final step, and the caller's dest or destList is seen only by that final
' step.
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth
Imports DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports Param50 = DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth
Imports Param20 = DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth


Namespace V50toV20.UserAuth
    Public Class CUser

        ''' <summary>
        ''' oAppOption goes only into the V50-to-V30 conversion, so any effect it has on the output
        ''' is fixed in the V30 collection before the later steps run.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As Param50.CUserInfoCollection, _
                                                ByVal oAppOption As AppOption.CAppOption) As Param20.CUserInfoCollection

            Dim dist30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection = Nothing
            Dim dist23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection = Nothing

            dist30 = DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V50toV30.UserAuth.CUser.CreateCollection(sourceList, oAppOption)
            dist23 = DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V30toV23.UserAuth.CUser.CreateCollection(dist30)
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.CreateCollection(dist23)

        End Function

        Public Shared Function MoveCollection(ByVal sourceList As Param50.CUserInfoCollection, _
                                              ByRef destList As Param20.CUserInfoCollection, _
                                              ByVal intStartIndex As Integer, _
                                              ByVal oAppOption As AppOption.CAppOption) As Integer

            Dim dist30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection = Nothing
            Dim dist23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection = Nothing

            ' The whole sourceList is converted to V30 and V23 regardless of intStartIndex. Only
            ' the final V23-to-V20 MoveCollection uses the start index, works on the caller's
            ' destList by reference and produces the Integer returned.
            dist30 = DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V50toV30.UserAuth.CUser.CreateCollection(sourceList, oAppOption)
            dist23 = DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V30toV23.UserAuth.CUser.CreateCollection(dist30)
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.MoveCollection(dist23, destList, intStartIndex)

        End Function

        ''' <summary>
        ''' dest is taken ByVal, so a new object created by the last step reaches the caller only
        ''' through the return value.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As Param50.CUserInfo, _
                                           ByVal dest As Param20.CUserInfo, _
                                           ByVal oAppOption As AppOption.CAppOption) As Param20.CUserInfo

            Dim dist30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfo = Nothing
            Dim dist23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfo = Nothing

            ' dist30 and dist23 are still Nothing when passed, so the first two steps never write
            ' into an object the caller supplied.
            dist30 = DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V50toV30.UserAuth.CUser.ConvertItem(source, dist30, oAppOption)
            dist23 = DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V30toV23.UserAuth.CUser.ConvertItem(dist30, dist23)
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertItem(dist23, dest)

        End Function

        Public Shared Function ConvertAuthUserSetting(ByVal source As Param50.Parameter.CAuthUserSetting, _
                                                      ByRef dest As Param20.Parameter.CAuthUserSetting, _
                                                      ByVal oAppOption As AppOption.CAppOption) As Param20.Parameter.CAuthUserSetting

            Dim dist30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting = Nothing
            Dim dist23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting = Nothing

            ' As with ConvertItem, oAppOption is used only in the V50-to-V30 step, and dest is
            ' passed by reference to the last step alone.
            dist30 = DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V50toV30.UserAuth.CUser.ConvertAuthUserSetting(source, dist30, oAppOption)
            dist23 = DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V30toV23.UserAuth.CUser.ConvertAuthUserSetting(dist30, dist23)
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertAuthUserSetting(dist23, dest)

        End Function

        ''' <summary>
        ''' Unlike the other methods of this class, the counter converters take no application
        ''' option, and they call CUser's counter converters rather than CTrack's.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As Param50.Parameter.CTypeCounter, _
                                                  ByRef dest As Param20.Parameter.CTypeCounter) As Param20.Parameter.CTypeCounter

            Dim dist30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = Nothing
            Dim dist23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = Nothing

            dist30 = DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V50toV30.UserAuth.CUser.ConvertTypeCounter(source, dist30)
            dist23 = DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V30toV23.UserAuth.CUser.ConvertTypeCounter(dist30, dist23)
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertTypeCounter(dist23, dest)

        End Function

        Public Shared Function ConvertSizeCounter(ByVal source As Param50.Parameter.CSizeCounter, _
                                                  ByRef dest As Param20.Parameter.CSizeCounter) As Param20.Parameter.CSizeCounter

            Dim dist30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = Nothing
            Dim dist23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = Nothing

            ' Each step's result replaces the previous variable, so whatever an earlier step
            ' returns, Nothing included, is handed on unchanged to the next converter.
            dist30 = DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V50toV30.UserAuth.CUser.ConvertSizeCounter(source, dist30)
            dist23 = DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V30toV23.UserAuth.CUser.ConvertSizeCounter(dist30, dist23)
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertSizeCounter(dist23, dest)

        End Function

    End Class

End Namespace
