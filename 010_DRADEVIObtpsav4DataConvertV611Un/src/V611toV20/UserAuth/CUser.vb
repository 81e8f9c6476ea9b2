' Converts Ver.6.11 user information to Ver.2.0: user collections, single users, authentication
' user settings, type counters and size counters. Each method calls, in order, the
' Ver.6.11-to-Ver.3.0, Ver.3.0-to-Ver.2.3 and Ver.2.3-to-Ver.2.0 converters of the same name.
' Where a method takes the application option object, it is passed only to the first stage. Caller
' destinations and start indices reach only the last stage. The methods keep no state of their own
' and do not call each other.
Imports DRADEVIO.bt.psa.v4.DataObjectV611
Imports DRADEVIO.bt.psa.v3.DataObjectV30

Imports V23 = DRADEVIO.bt.psa.v2.DataObject
Imports T30 = DRADEVIO.bt.psa.v3.DataObjectV30
Namespace V611toV20.UserAuth
    Public Class CUser
        ''' <summary>
        ''' oAppOption goes only to the Ver.6.11-to-Ver.3.0 CreateCollection; the later two stages
        ''' take just the collection. The Ver.2.0 collection built by the last stage is returned.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection
            ' Holds the intermediate Ver.2.3 collection, not the returned Ver.2.0 one.
            Dim dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection = Nothing
            Dim destT30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection = Nothing

            'To Ver3.0
            destT30 = DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V611toV30.UserAuth.CUser.CreateCollection(sourceList, oAppOption)
            'To Ver2.3
            dest = DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V30toV23.UserAuth.CUser.CreateCollection(destT30)

            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.CreateCollection(dest)
        End Function

        '------------------------------------------------------------------------------
        ' 機能：Move Collection
        '
        ' 戻り値：Integer
        '
        ' 引数：[IN]sourceList  -   ver.6.11 Userinfo list
        '       [OUT]destList   -   ver.2.0 userinfo list
        '       [IN]intStartIndex   - start index
        '
        '------------------------------------------------------------------------------
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.CUserInfoCollection _
                                , ByRef destList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection _
                                , ByVal intStartIndex As Integer _
                                , ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer

            ' The first two stages use CreateCollection. The whole source list, with oAppOption
            ' applied, is converted to a new Ver.2.3 collection before intStartIndex is
            ' considered.
            Dim destCupy As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection = Nothing
            Dim destT30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection = Nothing

            'To Ver3.0
            destT30 = DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V611toV30.UserAuth.CUser.CreateCollection(sourceList, oAppOption)
            'To Ver2.3
            destCupy = DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V30toV23.UserAuth.CUser.CreateCollection(destT30)

            ' Only the Ver.2.3-to-Ver.2.0 MoveCollection receives destList and intStartIndex. Its
            ' Integer is returned unchanged.
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.MoveCollection(destCupy, destList, intStartIndex)
        End Function

        '------------------------------------------------------------------------------
        ' 機能：ConvertItem
        '
        ' 戻り値：dest
        '
        ' 引数：[IN]souce   -   ver.6.11 UserInfo ,
        '       [OUT]dest   -   ver 2.0 user info
        '       
        '
        ' 備考：　Normal:
        '           V30.UserInfo --> V23.UserInfo --> V20.UserInfo
        '
        '       Convert UserInfo and using convert function in v30toV23 for each sub part
        '------------------------------------------------------------------------------
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.CUserInfo, ByVal dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfo, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfo
            ' dest is ByVal, so a new object created by the last stage would not be written back
            ' to the caller's variable, and the return value must be used. The first two stages
            ' get Nothing as their destination and build fresh Ver.3.0 and Ver.2.3 users.
            Dim sourceV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfo = Nothing
            ' Holds the Ver.2.3 user produced after oAppOption has been applied in the first
            ' stage.
            Dim destV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfo = Nothing

            'Convert v611 to v30
            sourceV30 = DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V611toV30.UserAuth.CUser.ConvertItem(source, Nothing, oAppOption)
            'Convert v30 to v23
            destV23 = DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V30toV23.UserAuth.CUser.ConvertItem(sourceV30, Nothing)

            ' The Ver.2.3 user is passed together with dest to the last stage, whose result is
            ' returned.
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertItem(destV23, dest)
        End Function

        '------------------------------------------------------------------------------
        ' Function: Convert Authentication User Setting
        '   
        ' Parameters:
        '   [IN]source  -   CAuthUserSetting
        '   [OUT]dest   -   Nothing
        '
        ' Return:
        '   Converted CAuthUserSetting
        '------------------------------------------------------------------------------

        Public Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.Parameter.CAuthUserSetting _
                                                    , ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting _
                                                    , ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption _
                                                    ) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting
            ' dest is ByRef and is forwarded only to the final stage. oAppOption reaches only the
            ' first stage; the Ver.3.0-to-Ver.2.3 and Ver.2.3-to-Ver.2.0 calls do not take it.
            Dim sourceV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting = Nothing
            Dim destV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting = Nothing

            'Convert to V30
            sourceV30 = DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V611toV30.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing, oAppOption)
            'Convert to V23
            destV23 = DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V30toV23.UserAuth.CUser.ConvertAuthUserSetting(sourceV30, Nothing)

            ' The Ver.3.0 and Ver.2.3 settings are dropped once this stage returns.
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertAuthUserSetting(destV23, dest)
        End Function

        '------------------------------------------------------------------------------
        ' Function: Convert Type Counter
        '   
        ' Parameters:
        '   [IN]source  -   TypeCounter
        '   [OUT]dest   -   Nothing
        '
        ' Return:
        '   Converted CTypeCounter
        '------------------------------------------------------------------------------

        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter
            ' Each stage uses the CUser converters, not the CTrack ones, even though the source
            ' and result types are the same as in CTrack.ConvertTypeCounter. Changes to one chain
            ' do not affect the other.
            Dim sourceV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = Nothing
            Dim destV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = Nothing

            'Convert v611 to v30
            sourceV30 = DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V611toV30.UserAuth.CUser.ConvertTypeCounter(source, Nothing)
            'Convert v30 to v23
            destV23 = DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V30toV23.UserAuth.CUser.ConvertTypeCounter(sourceV30, Nothing)

            ' Only this last stage sees the caller's dest; the earlier stages were given Nothing.
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertTypeCounter(destV23, dest)
        End Function

        '------------------------------------------------------------------------------
        ' Function: Convert Size Counter
        '   
        ' Parameters:
        '   [IN]source  -   SizeCounter
        '   [OUT]dest   -   Nothing
        '
        ' Return:
        '   Converted CSizeCounter
        '------------------------------------------------------------------------------

        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter
            ' This is the same three-stage chain through the CUser size counter converters. dest
            ' is forwarded only to the final stage, and that stage's result is returned.
            Dim sourceV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = Nothing
            Dim destV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = Nothing

            'Convert v611 to v30
            sourceV30 = DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V611toV30.UserAuth.CUser.ConvertSizeCounter(source, Nothing)
            'Convert v30 to v23
            destV23 = DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V30toV23.UserAuth.CUser.ConvertSizeCounter(sourceV30, Nothing)

            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertSizeCounter(destV23, dest)
        End Function

    End Class
End Namespace
