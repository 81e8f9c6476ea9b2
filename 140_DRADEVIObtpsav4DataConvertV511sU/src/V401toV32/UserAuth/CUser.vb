' Converts registered user data for user authentication from V401 to V32 objects: user-info
' collections, single users, their authentication settings, and their type and size counters.
' Every method forwards unchanged to the same-named method of
' DataConvertV401.UnityToUnity.V401toV32.UserAuth.CUser. The counter converters have the same
' signatures as those in UserAuth.CTrack, but they call CUser's own delegated methods.
Option Strict On
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV401
Imports DRADEVIO.bt.psa.v3.DataObjectV32
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common.CEnumDefine

Namespace V401toV32.UserAuth

    Public Class CUser

        Public Shared Function CreateCollection( _
        ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.CUserInfoCollection) _
        As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CUserInfoCollection
            ' Only the source is passed; the new V32 user collection comes from the delegated
            ' method.
            Return DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V401toV32.UserAuth.CUser.CreateCollection(sourceList)
        End Function

        ''' <summary>
        ''' コレクションをコピーする
        ''' </summary>
        ''' <param name="sourceList">コピー元コレクション</param>
        ''' <param name="destList">コピー先コレクション</param>
        ''' <param name="intStartIndex">コピー開始元のインデックス位置</param>
        ''' <returns>コピーした件数</returns>
        Public Shared Function MoveCollection( _
        ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.CUserInfoCollection, _
        ByRef destList As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CUserInfoCollection, _
        ByVal intStartIndex As Integer) As Integer
            ' CInt leaves intStartIndex unchanged. destList is ByRef, so the caller sees a
            ' collection the delegated method assigns through a ByRef parameter.
            Return DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V401toV32.UserAuth.CUser.MoveCollection(sourceList, destList, CInt(intStartIndex))
        End Function

        Public Shared Function ConvertItem( _
        ByVal source As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.CUserInfo, _
        ByVal dest As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CUserInfo) As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CUserInfo
            ' dest is ByVal, so only the return value carries a new object back; edits made to the
            ' passed object itself remain visible to the caller.
            Return DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V401toV32.UserAuth.CUser.ConvertItem(source, _
            dest)
        End Function

        Overloads Shared Function ConvertAuthUserSetting( _
        ByVal source As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter.CAuthUserSetting, _
        ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CAuthUserSetting) As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CAuthUserSetting
            ' With no access modifier this is Public. dest is ByRef, so a replacement can reach
            ' the caller's variable.
            Return DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V401toV32.UserAuth.CUser.ConvertAuthUserSetting(source, _
            dest)
        End Function

        Overloads Shared Function ConvertTypeCounter( _
        ByVal source As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter.CTypeCounter, _
        ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounter
            ' Calls CUser's own counter conversion, not CTrack's, even though the parameter types
            ' are identical.
            Return DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V401toV32.UserAuth.CUser.ConvertTypeCounter(source, dest)
        End Function

        Overloads Shared Function ConvertSizeCounter( _
        ByVal source As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter.CSizeCounter, _
        ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CSizeCounter
            ' Same pattern as ConvertTypeCounter, for the size counter.
            Return DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V401toV32.UserAuth.CUser.ConvertSizeCounter(source, dest)
        End Function

    End Class

End Namespace
