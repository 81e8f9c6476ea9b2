' Forwards conversions of user data from the v3.22 objects aliased PS3 to the v2.0 objects aliased
' PS2. CreateCollection turns a user list into a new collection, while MoveCollection works
' through a caller-supplied destList and start index. ConvertItem handles single user entries, and
' the authenticated-user setting and the type and size counters have their own converters. Each
' method hands its arguments to the same-named method of CUser in the Conv322 namespace and
' returns that result unchanged. No state is shared, so calls may come in any order.
Option Explicit On
Option Strict On

Imports PS3 = DRADEVIO.bt.psa.v4.DataObjectV322
Imports PS2 = DRADEVIO.bt.psa.v2.DataObject
Imports Conv322 = DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V322toV20.UserAuth


Namespace V322toV20.UserAuth

    Public Class CUser

#Region "User一覧"
        ''' <summary>
        ''' CUserEの変換
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks>
        ''' </remarks>
        Public Shared Function CreateCollection(ByVal sourceList As PS3.Device.UserAuth.CUserInfoCollection) As _
                                                    PS2.Device.UserAuth.CUserInfoCollection
            Dim destList As PS2.Device.UserAuth.CUserInfoCollection

            ' The PS2 user collection is built entirely by the delegate; this wrapper adds,
            ' removes and reorders nothing.
            destList = Conv322.CUser.CreateCollection(sourceList)

            Return destList

        End Function

        Public Shared Function MoveCollection(ByVal sourceList As PS3.Device.UserAuth.CUserInfoCollection, _
                                                  ByRef destList As PS2.Device.UserAuth.CUserInfoCollection, _
                                                  ByVal intStartIndex As Integer) As Integer
            Dim intIndex As Integer

            ' Because destList is ByRef, a collection the delegate assigns replaces the caller's
            ' variable. intStartIndex goes by value, and the Integer result is handed back
            ' unchanged.
            intIndex = Conv322.CUser.MoveCollection(sourceList, destList, intStartIndex)

            Return intIndex

        End Function
#End Region

#Region "User情報"
        '************************************************************
        '　機能： Device class用のUserInfoをProtocolConverter用のUserInfoへの
        '変換を行う
        '
        '　引数:   source ：変換する前のDevice classのUserInfoオブジェクト
        '          dest   ：変換する前のProtocolConverter用のUserInfoオブジェクト
        '
        '　戻り値: 変換した後のProtocolConverter用のUserInfoオブジェクト
        '
        '　備考:
        '************************************************************
        Public Shared Function ConvertItem(ByVal source As PS3.Device.UserAuth.CUserInfo, _
                                           ByVal dest As PS2.Device.UserAuth.CUserInfo) As _
                                        PS2.Device.UserAuth.CUserInfo

            ' dest is ByVal, so member changes made by the delegate show in the passed CUserInfo.
            ' A fresh object it creates appears only in the return value, not in the caller's
            ' variable.
            Return Conv322.CUser.ConvertItem(source, dest)

        End Function
#End Region

#Region "User"
        '************************************************************
        '　機能： Device class用のAuthUserSettingをProtocolConverter用の
        'AuthUserSettingへ変換を行う
        '
        '　引数:   source ：変換する前のDevice classのAuthUserSettingオブジェクト
        '          dest   ：変換する前のProtocolConverter用のAuthUserSettingオブジェクト
        '
        '　戻り値: 変換された後のProtocolConverter用のAuthUserSettingオブジェクト
        '
        '　備考:
        '************************************************************
        Public Shared Function ConvertAuthUserSetting(ByVal source As PS3.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                   ByRef dest As PS2.Device.UserAuth.Parameter.CAuthUserSetting) As _
                                                PS2.Device.UserAuth.Parameter.CAuthUserSetting

            ' dest is ByRef, so whichever AuthUserSetting object the delegate leaves in it is seen
            ' by the caller as well as returned.
            Return Conv322.CUser.ConvertAuthUserSetting(source, dest)
        End Function
#End Region

#Region "Typeカウンタ設定"
        '************************************************************
        '　機能： Device class用のTypeCounterをProtocolConverter用の
        'TypeCounterへ変換する
        '
        '　引数:   source ：変換する前のDevice classのTypeCounterオブジェクト
        '          dest   ：変換する前のProtocolConverter用のTypeCounterオブジェクト
        '
        '　戻り値: 変換した後のProtocolConverter用のTypeCounterオブジェクトを返す
        '
        '　備考:
        '************************************************************
        Public Shared Function ConvertTypeCounter(ByVal source As PS3.Device.UserAuth.Parameter.CTypeCounter, _
                                                   ByRef dest As PS2.Device.UserAuth.Parameter.CTypeCounter) As _
                                                PS2.Device.UserAuth.Parameter.CTypeCounter

            ' Uses the same ByRef pattern as ConvertAuthUserSetting, for the type counter, routed
            ' to CUser rather than CTrack in Conv322.
            Return Conv322.CUser.ConvertTypeCounter(source, dest)

        End Function

#End Region


#Region "Sizeカウンタ設定"
        '************************************************************
        '　機能： Device class用のSizeCounterをProtocolConverter用の
        'SizeCounterへ変換する
        '
        '　引数:   source ：変換する前のDevice classのSizeCounterオブジェクト
        '          dest   ：変換する前のProtocolConverter用のSizeCounterオブジェクト
        '
        '　戻り値: 変換した後のProtocolConverter用のSizeCounterオブジェクト
        '
        '　備考:
        '************************************************************
        Public Shared Function ConvertSizeCounter(ByVal source As PS3.Device.UserAuth.Parameter.CSizeCounter, _
                                                   ByRef dest As PS2.Device.UserAuth.Parameter.CSizeCounter) As _
                                                PS2.Device.UserAuth.Parameter.CSizeCounter

            ' Uses the same ByRef pattern, for the size counter. The caller's dest variable and
            ' the returned object both reflect the delegate's assignment.
            Return Conv322.CUser.ConvertSizeCounter(source, dest)

        End Function
#End Region

    End Class
End Namespace
