Imports System
Imports System.Collections.Generic


Imports DataObjectV20 = DRADEVIO.bt.psa.v2.DataObject
Imports DataObjectV23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports DataObjectV40 = DRADEVIO.bt.psa.v4.DataObjectV40
Imports DataObjectV322 = DRADEVIO.bt.psa.v4.DataObjectV322

Imports DataConvertV23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity

Namespace V20toV322.UserAuth
    ''' <summary>
    ''' User class converting from version [2.20] to [3.22] (via [2.30] and [4.0])
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CUser
        ''' <summary>
        ''' Convert list of User Profile Info: Object version [2.20] -> [3.22]
        ''' </summary>
        ''' <param name="sourceList">collection [2.20] need convert</param>
        ''' <returns>collection [3.22] </returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function CreateCollection(ByVal sourceList As DataObjectV20.Device.UserAuth.CUserInfoCollection) As DataObjectV322.Device.UserAuth.CUserInfoCollection

            ' This runs three steps: [2.20] to [2.30], [2.30] to [4.0], then [4.0] to [3.22].
            ' V23toV40 and V40toV322 have no import alias and resolve from the enclosing
            ' DataConvertV322.UnityToUnity namespace.
            Dim _CollectionV40 As DataObjectV40.Device.UserAuth.CUserInfoCollection = V23toV40.UserAuth.CUser.CreateCollection(DataConvertV23.V20toV23.UserAuth.CUser.CreateCollection(sourceList))
            Dim _CollectionV322 As DataObjectV322.Device.UserAuth.CUserInfoCollection = V40toV322.UserAuth.CUser.CreateCollection(_CollectionV40)

            Return _CollectionV322
        End Function

        ''' <summary>
        ''' Move collection: Object version [2.20] -> [3.22]
        ''' </summary>
        ''' <param name="sourceList">Collection [2.20] need load data</param>
        ''' <param name="destList">Collection [3.22] need save data</param>
        ''' <param name="intStartIndex">start location index in collection [3.22]</param>
        ''' <returns>Lastest location index of collection [3.22]</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function MoveCollection(ByVal sourceList As DataObjectV20.Device.UserAuth.CUserInfoCollection, ByRef destList As DataObjectV322.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer) As Integer

            ' The [2.30] and [4.0] collections are built whole and then dropped. Only the last
            ' step gets destList and intStartIndex, and its index is what gets returned.
            Dim _CollectionV40 As DataObjectV40.Device.UserAuth.CUserInfoCollection = V23toV40.UserAuth.CUser.CreateCollection(DataConvertV23.V20toV23.UserAuth.CUser.CreateCollection(sourceList))

            Return V40toV322.UserAuth.CUser.MoveCollection(_CollectionV40, destList, intStartIndex)
        End Function

        ''' <summary>
        ''' Convert User Profile Info: Object version [2.20] -> [3.22]
        ''' </summary>
        ''' <param name="source">User Profile Info [2.20] need convert</param>
        ''' <param name="dest">User Profile Info [3.22] return value(nothing -> new object; instance -> input  instance)</param>
        ''' <returns>User Profile Info [3.22] </returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertItem(ByVal source As DataObjectV20.Device.UserAuth.CUserInfo, ByVal dest As DataObjectV322.Device.UserAuth.CUserInfo) As DataObjectV322.Device.UserAuth.CUserInfo

            ' The CType gives Nothing a type so the call binds to the [2.30] CUserInfo overload.
            ' Both intermediate steps receive Nothing and so make new objects, and only the last
            ' step receives the caller's dest.
            Dim _ItemV40 As DataObjectV40.Device.UserAuth.CUserInfo = V23toV40.UserAuth.CUser.ConvertItem(DataConvertV23.V20toV23.UserAuth.CUser.ConvertItem(source, CType(Nothing, DataObjectV23.Device.UserAuth.CUserInfo)), Nothing)

            ' dest is ByVal, so a caller that passed Nothing must use the return value. The
            ' IsEnableScanToUsb assignment below must stay after this call so it is the last
            ' write, and because it reads source, source.AuthUserSetting.FunctionLimit must not be
            ' Nothing.
            Dim _ItemV322 As DataObjectV322.Device.UserAuth.CUserInfo = V40toV322.UserAuth.CUser.ConvertItem(_ItemV40, dest)

            'new property IsEnableScanToUsb
            _ItemV322.AuthUserSetting.FunctionLimit.IsEnableScanToUsb = source.AuthUserSetting.FunctionLimit.IsEnableOther
            Return _ItemV322
        End Function

        ''' <summary>
        ''' Convert User Profile User Setting Info: Object version [2.20] -> [3.22]
        ''' </summary>
        ''' <param name="source">User Profile User Setting [2.20] need convert</param>
        ''' <param name="dest">User Profile User Setting [3.22] return value(nothing -> new object; instance -> input  instance)</param>
        ''' <returns>User Profile User Setting [3.22] </returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV20.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DataObjectV322.Device.UserAuth.Parameter.CAuthUserSetting) As DataObjectV322.Device.UserAuth.Parameter.CAuthUserSetting

            ' Passing Nothing as the target makes a new [2.30] setting, and the caller's dest is
            ' used only in the final step.
            Dim _SettingV23 As DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting = DataConvertV23.V20toV23.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing)

            Dim _SettingV40 As DataObjectV40.Device.UserAuth.Parameter.CAuthUserSetting = V23toV40.UserAuth.CUser.ConvertAuthUserSetting(_SettingV23, Nothing)

            ' The IsEnableScanToUsb line below must follow this call so its value is the last
            ' write. It reads source.FunctionLimit, which therefore must not be Nothing.
            Dim _SettingV322 As DataObjectV322.Device.UserAuth.Parameter.CAuthUserSetting = V40toV322.UserAuth.CUser.ConvertAuthUserSetting(_SettingV40, dest)

            'new property IsEnableScanToUsb
            _SettingV322.FunctionLimit.IsEnableScanToUsb = source.FunctionLimit.IsEnableOther
            Return _SettingV322
        End Function

        ''' <summary>
        ''' TypeCounter: Object version [2.20] -> [3.22]
        ''' </summary>
        ''' <param name="source">TypeCounter Info [2.20] need convert</param>
        ''' <param name="dest">TypeCounter Info [3.22] return value(nothing -> new object; instance -> input  instance)</param>
        ''' <returns>TypeCounter Info [3.22] </returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertTypeCounter(ByVal source As DataObjectV20.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV322.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV322.Device.UserAuth.Parameter.CTypeCounter

            ' Runs the same three-step chain as the user settings, with fresh intermediates, but
            ' no property is set afterwards.
            Dim _SettingV23 As DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = DataConvertV23.V20toV23.UserAuth.CUser.ConvertTypeCounter(source, Nothing)

            Dim _SettingV40 As DataObjectV40.Device.UserAuth.Parameter.CTypeCounter = V23toV40.UserAuth.CUser.ConvertTypeCounter(_SettingV23, Nothing)

            Dim _SettingV322 As DataObjectV322.Device.UserAuth.Parameter.CTypeCounter = V40toV322.UserAuth.CUser.ConvertTypeCounter(_SettingV40, dest)
            Return _SettingV322
        End Function

        ''' <summary>
        ''' SizeCounter: Object version [2.20] -> [3.22]
        ''' </summary>
        ''' <param name="source">SizeCounter Info [2.20] need convert</param>
        ''' <param name="dest">SizeCounter Info [3.22] return value(nothing -> new object; instance -> input  instance)</param>
        ''' <returns>SizeCounter Info [3.22] </returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertSizeCounter(ByVal source As DataObjectV20.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV322.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV322.Device.UserAuth.Parameter.CSizeCounter

            ' Runs the same chain for the size counter, and dest is given only to the [4.0] to
            ' [3.22] step.
            Dim _SettingV23 As DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = DataConvertV23.V20toV23.UserAuth.CUser.ConvertSizeCounter(source, Nothing)

            Dim _SettingV40 As DataObjectV40.Device.UserAuth.Parameter.CSizeCounter = V23toV40.UserAuth.CUser.ConvertSizeCounter(_SettingV23, Nothing)

            Dim _SettingV322 As DataObjectV322.Device.UserAuth.Parameter.CSizeCounter = V40toV322.UserAuth.CUser.ConvertSizeCounter(_SettingV40, dest)
            Return _SettingV322
        End Function
    End Class
End Namespace
