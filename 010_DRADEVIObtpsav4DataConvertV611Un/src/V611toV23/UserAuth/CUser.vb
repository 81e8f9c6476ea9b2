Namespace V611toV23.UserAuth

    ''' <summary>
    ''' Contians conversion functions for the collaboration between the 61.1 and V2 Backend
    ''' </summary>
    Public Class CUser

        ''' <summary>
        ''' Collection Constructor
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As v4.DataObjectV611.Device.UserAuth.CUserInfoCollection _
                                                , ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As v2.DataObjectV23.Device.UserAuth.CUserInfoCollection

            ' oAppOption is used only by the v61.1-to-v30 step. The v30-to-v23 step gets just the
            ' converted collection.
            Dim tmpTrackInfoCollection As v3.DataObjectV30.Device.UserAuth.CUserInfoCollection = v4.DataConvertV611.UnityToUnity.V611toV30.UserAuth.CUser.CreateCollection(sourceList, oAppOption)
            Return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.CreateCollection(tmpTrackInfoCollection)

        End Function

        ''' <summary>
        ''' Copy Items from V61.1 U erInfo Collection to V23 UserInfoCollection
        ''' </summary>
        ''' <param name="sourceList">Source v61.1 Collection</param>
        ''' <param name="destList">Destination v23 UserInfoCollection</param>
        ''' <param name="intStartIndex">Index of the first item to copy</param>
        ''' <returns>The number of items moved. If an error occurs no item will be 
        ''' added to the destionation list and the method will return 0 (zero) </returns>
        Public Shared Function MoveCollection(ByVal sourceList As v4.DataObjectV611.Device.UserAuth.CUserInfoCollection _
                                              , ByRef destList As v2.DataObjectV23.Device.UserAuth.CUserInfoCollection _
                                              , ByVal intStartIndex As Integer _
                                              , ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer

            ' intStartIndex is not used in the first step. Every source user is converted, with
            ' oAppOption applied, before the move.
            Dim tmpTrackInfoCollection As v3.DataObjectV30.Device.UserAuth.CUserInfoCollection = v4.DataConvertV611.UnityToUnity.V611toV30.UserAuth.CUser.CreateCollection(sourceList, oAppOption)
            ' The item count, and the zero returned on error, come from the v30-to-v23
            ' MoveCollection. destList is ByRef, so that step may assign a new collection to the
            ' caller's variable.
            Return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.MoveCollection(tmpTrackInfoCollection, destList, intStartIndex)

        End Function

        ''' <summary>
        ''' Convert the V61.1 UserInfo to v2.3 UserInfo
        ''' </summary>
        ''' <param name="source">Source UserInfo</param>
        ''' <param name="dest">Destination UserInfo</param>
        ''' <returns>UserInfo</returns>
        Public Shared Function ConvertItem(ByVal source As v4.DataObjectV611.Device.UserAuth.CUserInfo _
                                           , ByVal dest As v2.DataObjectV23.Device.UserAuth.CUserInfo _
                                              , ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As v2.DataObjectV23.Device.UserAuth.CUserInfo

            ' dest is ByVal here. If the final step assigns a new object, the caller sees it only
            ' through the return value. oAppOption reaches only the first step.
            Dim tmpUserInfo As v3.DataObjectV30.Device.UserAuth.CUserInfo = v4.DataConvertV611.UnityToUnity.V611toV30.UserAuth.CUser.ConvertItem(source, Nothing, oAppOption)
            Return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertItem(tmpUserInfo, dest)

        End Function

        ''' <summary>
        ''' Convert the V61.1 AuthUserSetting to v2.3 AuthUserSetting
        ''' </summary>
        ''' <param name="source">Source AuthUserSetting</param>
        ''' <param name="dest">Destination AuthUserInfo</param>
        ''' <returns>AuthUserSetting</returns>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.Parameter.CAuthUserSetting _
                                                        , ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting _
                                                        , ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting


            ' The first step gets Nothing as destination and is the only one that receives
            ' oAppOption. The caller's ByRef dest goes only to the v30-to-v23 step.
            Dim tmpAuthUserSetting As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting = _
                v4.DataConvertV611.UnityToUnity.V611toV30.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing, oAppOption)
            Return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertAuthUserSetting(tmpAuthUserSetting, dest)

        End Function


        ''' <summary>
        ''' Convert V61.1 TypeCounter To V23 TypeCounter
        ''' Item Constructor
        ''' </summary>
        ''' <param name="source">Source TypeCounter</param>
        ''' <param name="dest">Destination TypeCounter</param>
        ''' <returns>TypeCounter</returns>
        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.Parameter.CTypeCounter _
                                                    , ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter) _
                                                    As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter

            ' The v30 counter is a local intermediate. Only the final step sees the caller's ByRef
            ' dest.
            Dim tmpTypeCounter As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = _
                v4.DataConvertV611.UnityToUnity.V611toV30.UserAuth.CUser.ConvertTypeCounter(source, Nothing)
            Return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertTypeCounter(tmpTypeCounter, dest)

        End Function

        ''' <summary>
        ''' Convert V61.1 SizeCounter To V23 SizeCounter
        ''' Item Constructor
        ''' </summary>
        ''' <param name="source">Source SizeCounter</param>
        ''' <param name="dest">Destination SizeCounter</param>
        ''' <returns>SizeCounter</returns>
        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.Parameter.CSizeCounter _
                                                    , ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter) _
                                                    As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter

            ' Same pattern as ConvertTypeCounter. Only the v30-to-v23 result is returned.
            Dim tmpSizeCounter As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = _
                v4.DataConvertV611.UnityToUnity.V611toV30.UserAuth.CUser.ConvertSizeCounter(source, Nothing)
            Return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertSizeCounter(tmpSizeCounter, dest)

        End Function
    End Class

End Namespace
