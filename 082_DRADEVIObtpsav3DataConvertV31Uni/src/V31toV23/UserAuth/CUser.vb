' Converts V3.1 user-authentication user data into V2.3 form: user collections, single user
' entries, user settings, and per-function count and size limits. Every method converts its input
' to the V3.0 equivalent with the V3.1-to-V3.0 user converter, then feeds that result and any
' caller-supplied target to the V3.0-to-V2.3 user converter. The V3.0 objects are therefore
' short-lived and never returned. The methods share no state and can be called in any order, and
' the field mapping itself lives in those two converters.
Imports DRADEVIO.bt.psa.v2

Namespace V31toV23.UserAuth

#Region "CUser"

    Public Class CUser

#Region "public Methods"

        ''' <summary>
        ''' CUserInfoCollectionのコピーを作成する（名前変更のみ）
        ''' </summary>
        ''' <param name="sourceList">数値変換元のソース情報</param>
        ''' <returns>CUserInfoCollection</returns>
        Public Shared Function CreateCollection(ByVal sourceList As V3.DataObjectV31.Device.UserAuth.CUserInfoCollection) _
        As V2.DataObjectV23.Device.UserAuth.CUserInfoCollection

            ' The V3.0 collection only bridges the two converters, and the V2.3 collection comes
            ' from the second step.
            Dim objV30Data As V3.DataObjectV30.Device.UserAuth.CUserInfoCollection = _
                V3.DataConvertV31.UnityToUnity.V31toV30.UserAuth.CUser.CreateCollection(sourceList)
            Return V3.DataConvertV31.UnityToUnity.V30toV23.UserAuth.CUser.CreateCollection(objV30Data)

        End Function

        ''' <summary>
        ''' CUserInfoCollectionのコピーを作成する（値移送にも対応）
        ''' </summary>
        ''' <param name="sourceList">数値変換元のソース情報</param>
        ''' <param name="destList">数値変換先のターゲット情報</param>
        ''' <returns>移送された数</returns>
        ''' <remarks>戻り値は destListに移送されたリストの数</remarks>
        Public Shared Function MoveCollection(ByVal sourceList As V3.DataObjectV31.Device.UserAuth.CUserInfoCollection, _
                            ByRef destList As V2.DataObjectV23.Device.UserAuth.CUserInfoCollection, _
                            ByVal intStartIndex As Integer) As Integer

            ' Even for a move, the first step calls CreateCollection and produces a new V3.0
            ' collection, and destList is touched only by the second step.
            Dim objV30Data As V3.DataObjectV30.Device.UserAuth.CUserInfoCollection = _
                V3.DataConvertV31.UnityToUnity.V31toV30.UserAuth.CUser.CreateCollection(sourceList)
            ' intStartIndex is passed through unchanged, and the count returned by the second step
            ' becomes this method's result.
            Return V3.DataConvertV31.UnityToUnity.V30toV23.UserAuth.CUser.MoveCollection(objV30Data, destList, intStartIndex)

        End Function

        ''' <summary>
        ''' 個々のデータを変換する
        ''' </summary>
        ''' <param name="source">数値変換元のソース情報</param>
        ''' <param name="dest">数値変換先のターゲット情報</param>
        Public Shared Function ConvertItem(ByVal source As V3.DataObjectV31.Device.UserAuth.CUserInfo, _
                    ByVal dest As V2.DataObjectV23.Device.UserAuth.CUserInfo) As V2.DataObjectV23.Device.UserAuth.CUserInfo

            ' Nothing is given as the V3.0 target, so the first step supplies the intermediate
            ' object itself.
            Dim objTarget As V3.DataObjectV30.Device.UserAuth.CUserInfo = _
                V3.DataConvertV31.UnityToUnity.V31toV30.UserAuth.CUser.ConvertItem(source, Nothing)

            ' dest is ByVal, unlike the ByRef targets of the setting and counter methods. If the
            ' second step replaces it, the new object reaches the caller only through the return
            ' value.
            Return V3.DataConvertV31.UnityToUnity.V30toV23.UserAuth.CUser.ConvertItem(objTarget, dest)

        End Function

        ''' <summary>
        ''' ユーザー情報>ユーザー情報設定を変換する
        ''' </summary>
        ''' <param name="source">数値変換元のソース情報</param>
        ''' <param name="dest">数値変換先のターゲット情報</param>
        Public Shared Function ConvertAuthUserSetting(ByVal source As V3.DataObjectV31.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                        ByRef dest As V2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting) _
                                                        As V2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting

            ' The V3.0 setting is built from source alone, and the caller's dest is left for the
            ' second step.
            Dim objV30Data As V3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting = _
                V3.DataConvertV31.UnityToUnity.V31toV30.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing)

            ' The caller's ByRef dest is passed on, and the second step's result is returned.
            Return V3.DataConvertV31.UnityToUnity.V30toV23.UserAuth.CUser.ConvertAuthUserSetting(objV30Data, dest)

        End Function

        ''' <summary>
        ''' ユーザー情報>機能回数上限を変換する
        ''' </summary>
        ''' <param name="source">数値変換元のソース情報</param>
        ''' <param name="dest">数値変換先のターゲット情報</param>
        Public Shared Function ConvertTypeCounter(ByVal source As V3.DataObjectV31.Device.UserAuth.Parameter.CTypeCounter, _
                                ByRef dest As V2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter) _
                                As V2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter

            ' The user converter's own ConvertTypeCounter is used here, separate from the track
            ' converter's method of the same name.
            Dim objV30Data As V3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = _
                V3.DataConvertV31.UnityToUnity.V31toV30.UserAuth.CUser.ConvertTypeCounter(source, Nothing)

            Return V3.DataConvertV31.UnityToUnity.V30toV23.UserAuth.CUser.ConvertTypeCounter(objV30Data, dest)

        End Function

        ''' <summary>
        ''' ユーザー情報>サイズ上限を変換する
        ''' </summary>
        ''' <param name="source">数値変換元のソース情報</param>
        ''' <param name="dest">数値変換先のターゲット情報</param>
        Public Shared Function ConvertSizeCounter(ByVal source As V3.DataObjectV31.Device.UserAuth.Parameter.CSizeCounter, _
                                ByRef dest As V2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter) _
                                As V2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter

            ' As with the type counter, the size limit goes through the user converter rather than
            ' the track one.
            Dim objV30Data As V3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = _
                V3.DataConvertV31.UnityToUnity.V31toV30.UserAuth.CUser.ConvertSizeCounter(source, Nothing)

            Return V3.DataConvertV31.UnityToUnity.V30toV23.UserAuth.CUser.ConvertSizeCounter(objV30Data, dest)

        End Function

#End Region

    End Class

#End Region

End Namespace
