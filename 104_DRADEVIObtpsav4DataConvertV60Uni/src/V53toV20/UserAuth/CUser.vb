' Converts V53 user information, user collections, and the auth user, type counter and size
' counter settings to the V20 data objects. Each method chains the V53 to V30, V30 to V23 and V23
' to V20 converters, feeding every stage the previous stage's return value. The application
' options in oAppOption reach only the V53 to V30 stage, and only for the collection, user item
' and auth user setting conversions; the counter conversions take no options. MoveCollection first
' builds a complete V23 collection and then lets the V23 to V20 stage move it into the caller's
' list.
Imports DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth
Imports DRADEVIO.bt.psa.v4.DataConvertV60.UnityToUnity.V53toV30.UserAuth
Namespace V53toV20.UserAuth
    ''' <summary>
    ''' Keeps no fields, so each call depends only on its arguments and on the converters it chains.
    ''' </summary>
    Public Class CUser

        ''' <summary>
        ''' äàó éÊìæèàóù
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <param name="oAppOption"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Shadows Function CreateCollection(ByVal sourceList As DataObjectV53.Device.UserAuth.CUserInfoCollection, _
                                                        ByVal oAppOption As psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) _
                                                        As psa.v2.DataObject.Device.UserAuth.CUserInfoCollection
            ' Holds the V23 collection. The intermediate V30 collection is never stored, because
            ' it is passed straight from one CreateCollection call into the next.
            Dim temp1 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection
            Dim temp2 As bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection
            'V53 >>> V30
            'V30 >>> V23
            temp1 = v4.DataConvertV60.UnityToUnity.V30toV23.UserAuth.CUser.CreateCollection(v4.DataConvertV60.UnityToUnity.V53toV30.UserAuth.CUser.CreateCollection(sourceList, oAppOption))
            'V23 >>> V20
            temp2 = psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.CreateCollection(temp1)
            ' The V20 collection returned is exactly what the V23 to V20 stage built from temp1.
            Return temp2
        End Function

        ''' <summary>
        ''' Listç⁄çsèàóù
        ''' </summary>
        ''' <param name="sourceList">ÉRÉsÅ[å≥[V30]</param>
        ''' <param name="destList">ÉRÉsÅ[êÊ[List]</param>
        ''' <param name="intStartIndex">äJénà íu</param>
        ''' <returns>èàóùåãâ ÅEÅEÅEèIóπà íu</returns>
        ''' <remarks></remarks>
        Public Shared Shadows Function MoveCollection(ByVal sourceList As DataObjectV53.Device.UserAuth.CUserInfoCollection, _
                                                      ByRef destList As psa.v2.DataObject.Device.UserAuth.CUserInfoCollection, _
                                                      ByVal intStartIndex As Integer, _
                                                      ByVal oAppOption As psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) _
                                                      As Integer
            ' The entire sourceList is converted to V23 before any entry is moved, using the same
            ' options-aware chain as CreateCollection above, so a converter change affects both
            ' methods alike.
            Dim temp1 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection = v4.DataConvertV60.UnityToUnity.V30toV23.UserAuth.CUser.CreateCollection(v4.DataConvertV60.UnityToUnity.V53toV30.UserAuth.CUser.CreateCollection(sourceList, oAppOption))
            ' destList and intStartIndex are forwarded unchanged. Because destList is ByRef, the
            ' final stage may assign a different list to the caller's variable, and the integer
            ' result is that stage's return value.
            Return psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.MoveCollection(temp1, destList, intStartIndex)
        End Function

        ''' <summary>
        ''' ÉRÉsÅ[ à íuèÓïÒ
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <param name="oAppOption"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Shadows Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CUserInfo, _
                                                   ByVal dest As psa.v2.DataObject.Device.UserAuth.CUserInfo, _
                                                   ByVal oAppOption As psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) _
                                                   As psa.v2.DataObject.Device.UserAuth.CUserInfo
            'V53 >>> V30
            'V30 >>> V23
            Dim temp1 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfo = v4.DataConvertV60.UnityToUnity.V30toV23.UserAuth.CUser.ConvertItem(v4.DataConvertV60.UnityToUnity.V53toV30.UserAuth.CUser.ConvertItem(source, Nothing, oAppOption), Nothing)
            'V23 >>> V20
            Return psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertItem(temp1, dest)
        End Function

        ''' <summary>
        ''' ÉRÉsÅ[ ÉãÅ[ÉUÅ[éÊìæê›íË
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Shadows Function ConvertAuthUserSetting(ByVal source As DataObjectV53.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                              ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                              ByVal oAppOption As psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) _
                                                              As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting

            ' Starts as Nothing so the V53 to V30 stage, the only stage given oAppOption, works
            ' without an existing V30 object.
            Dim temp1 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting = Nothing
            Dim temp2 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting
            ' Passed as Nothing to the V30 to V23 stage; the V23 setting carried forward comes
            ' from that stage's return value.
            Dim temp3 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting = Nothing

            'V53 >>> V30
            temp1 = v4.DataConvertV60.UnityToUnity.V53toV30.UserAuth.CUser.ConvertAuthUserSetting(source, temp1, oAppOption)

            'V30 >>> V23
            temp2 = v4.DataConvertV60.UnityToUnity.V30toV23.UserAuth.CUser.ConvertAuthUserSetting(temp1, temp3)

            'V23 >>> V20
            Return psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertAuthUserSetting(temp2, dest)

        End Function

        ''' <summary>
        ''' ÉRÉsÅ[ í èÌï™Ç¢í èÌ
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Shadows Function ConvertTypeCounter(ByVal source As DataObjectV53.Device.UserAuth.Parameter.CTypeCounter, _
                                                      ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter) _
                                                      As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter

            ' Type counters are converted without application options: no oAppOption is passed at
            ' any of the three stages.
            Dim temp1 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = Nothing
            Dim temp2 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter
            ' Keeping temp3 as Nothing means the caller's dest is seen only by the final V23 to
            ' V20 stage.
            Dim temp3 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = Nothing

            'V53 >>> V30
            temp1 = v4.DataConvertV60.UnityToUnity.V53toV30.UserAuth.CUser.ConvertTypeCounter(source, temp1)

            'V30 >>> V23
            temp2 = v4.DataConvertV60.UnityToUnity.V30toV23.UserAuth.CUser.ConvertTypeCounter(temp1, temp3)

            'V23 >>> V20
            Return psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertTypeCounter(temp2, dest)

        End Function

        ''' <summary>
        ''' ÉRÉsÅ[ î—å≥ïấCounter
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Shadows Function ConvertSizeCounter(ByVal source As DataObjectV53.Device.UserAuth.Parameter.CSizeCounter, _
                                                      ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter) _
                                                      As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter

            ' Size counters use the same option-free chain as type counters.
            Dim temp1 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = Nothing
            Dim temp2 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter
            ' dest is not checked for Nothing before the final stage, so whether a missing
            ' destination is created is decided by the V23 to V20 converter.
            Dim temp3 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = Nothing

            'V53 >>> V30
            temp1 = v4.DataConvertV60.UnityToUnity.V53toV30.UserAuth.CUser.ConvertSizeCounter(source, temp1)

            'V30 >>> V23
            temp2 = v4.DataConvertV60.UnityToUnity.V30toV23.UserAuth.CUser.ConvertSizeCounter(temp1, temp3)

            'V23 >>> V20
            Return psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertSizeCounter(temp2, dest)

        End Function

    End Class
End Namespace
