Imports System
Imports System.Collections.Generic


Imports DRADEVIO.bt.psa.v4.DataObjectV322

Imports DataObjectV20 = DRADEVIO.bt.psa.v2.DataObject
Imports DataObjectV30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports DataObjectV32 = DRADEVIO.bt.psa.v3.DataObjectV32

Imports DataConvertV30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity
Imports DataConvertV32 = DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity

Namespace V20toV32.UserAuth
    ''' <summary>
    ''' User class converting from version [2.20] to [3.22]
    ''' [GUI only]
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CUser
        ''' <summary>
        ''' Convert list of User Profile Info: Object version [2.20] -> [3.22]
        ''' </summary>
        ''' <param name="sourceList">collection [2.20] need convert</param>
        ''' <returns>collection [3.22] </returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function CreateCollection(ByVal sourceList As DataObjectV20.Device.UserAuth.CUserInfoCollection) As DataObjectV32.Device.UserAuth.CUserInfoCollection

            ' Converts straight from [2.20] to [3.22], whereas MoveCollection below goes through
            ' [3.0]. A change made in one path is not picked up by the other.
            Dim _CollectionV32 As DataObjectV32.Device.UserAuth.CUserInfoCollection = DataConvertV32.V20toV32.UserAuth.CUser.CreateCollection(sourceList)

            Return _CollectionV32
        End Function

        ''' <summary>
        ''' Move collection: Object version [2.20] -> [3.22]
        ''' </summary>
        ''' <param name="sourceList">Collection [2.20] need load data</param>
        ''' <param name="destList">Collection [3.22] need save data</param>
        ''' <param name="intStartIndex">start location index in collection [3.22]</param>
        ''' <returns>Lastest location index of collection [3.22]</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function MoveCollection(ByVal sourceList As DataObjectV20.Device.UserAuth.CUserInfoCollection, ByRef destList As DataObjectV32.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer) As Integer

            ' The whole source is first turned into a [3.0] collection, and that intermediate is
            ' neither returned nor kept once the move is done.
            Dim _CollectionV30 As DataObjectV30.Device.UserAuth.CUserInfoCollection = DataConvertV30.V20toV30.UserAuth.CUser.CreateCollection(sourceList)

            ' Only this second step sees destList and intStartIndex, so the start position applies
            ' to the [3.22] collection. The returned index is the one from the [3.0] to [3.22]
            ' move.
            Return DataConvertV32.V30toV32.UserAuth.CUser.MoveCollection(_CollectionV30, destList, intStartIndex)
        End Function

        ''' <summary>
        ''' Convert User Profile Info: Object version [2.20] -> [3.22]
        ''' </summary>
        ''' <param name="source">User Profile Info [2.20] need convert</param>
        ''' <param name="dest">User Profile Info [3.22] return value(nothing -> new object; instance -> input  instance)</param>
        ''' <returns>User Profile Info [3.22] </returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertItem(ByVal source As DataObjectV20.Device.UserAuth.CUserInfo, ByVal dest As DataObjectV32.Device.UserAuth.CUserInfo) As DataObjectV32.Device.UserAuth.CUserInfo

            ' dest is ByVal, so if the converter assigns a new object to its parameter the
            ' caller's variable keeps its old value. Read the return value instead.
            Dim _ItemV32 As DataObjectV32.Device.UserAuth.CUserInfo = DataConvertV32.V20toV32.UserAuth.CUser.ConvertItem(source, dest)

            Return _ItemV32
        End Function

        ''' <summary>
        ''' Convert User Profile User Setting Info: Object version [2.20] -> [3.22]
        ''' </summary>
        ''' <param name="source">User Profile User Setting [2.20] need convert</param>
        ''' <param name="dest">User Profile User Setting [3.22] return value(nothing -> new object; instance -> input  instance)</param>
        ''' <returns>User Profile User Setting [3.22] </returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV20.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DataObjectV32.Device.UserAuth.Parameter.CAuthUserSetting) As DataObjectV32.Device.UserAuth.Parameter.CAuthUserSetting

            Dim _SettingV32 As DataObjectV32.Device.UserAuth.Parameter.CAuthUserSetting = DataConvertV32.V20toV32.UserAuth.CUser.ConvertAuthUserSetting(source, dest)

            Return _SettingV32
        End Function

        ''' <summary>
        ''' TypeCounter: Object version [2.20] -> [3.22]
        ''' </summary>
        ''' <param name="source">TypeCounter Info [2.20] need convert</param>
        ''' <param name="dest">TypeCounter Info [3.22] return value(nothing -> new object; instance -> input  instance)</param>
        ''' <returns>TypeCounter Info [3.22] </returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertTypeCounter(ByVal source As DataObjectV20.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV32.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV32.Device.UserAuth.Parameter.CTypeCounter

            ' Nothing is passed as the target so that a fresh [3.0] counter is made. The caller's
            ' dest is given only to the next step.
            Dim _SettingV30 As DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = DataConvertV30.V20toV30.UserAuth.CUser.ConvertTypeCounter(source, Nothing)

            Dim _SettingV32 As DataObjectV32.Device.UserAuth.Parameter.CTypeCounter = DataConvertV32.V30toV32.UserAuth.CUser.ConvertTypeCounter(_SettingV30, dest)
            Return _SettingV32
        End Function

        ''' <summary>
        ''' SizeCounter: Object version [2.20] -> [3.22]
        ''' </summary>
        ''' <param name="source">SizeCounter Info [2.20] need convert</param>
        ''' <param name="dest">SizeCounter Info [3.22] return value(nothing -> new object; instance -> input  instance)</param>
        ''' <returns>SizeCounter Info [3.22] </returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertSizeCounter(ByVal source As DataObjectV20.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV32.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV32.Device.UserAuth.Parameter.CSizeCounter

            ' Uses the same two steps as the type counter: a fresh [3.0] object first, then
            ' conversion into the caller's dest.
            Dim _SettingV30 As DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = DataConvertV30.V20toV30.UserAuth.CUser.ConvertSizeCounter(source, Nothing)

            Dim _SettingV32 As DataObjectV32.Device.UserAuth.Parameter.CSizeCounter = DataConvertV32.V30toV32.UserAuth.CUser.ConvertSizeCounter(_SettingV30, dest)
            Return _SettingV32
        End Function
    End Class
End Namespace
