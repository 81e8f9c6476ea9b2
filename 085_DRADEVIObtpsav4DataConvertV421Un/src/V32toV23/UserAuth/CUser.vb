' Converts user-authentication user records from V32 to V23 in two hops, V32 to V30 and then V30
' to V23. Each hop is delegated to the matching CUser converter in the V32toV30 and V30toV23
' namespaces. Each method builds a throwaway V30 intermediate and returns what the second
' converter produces, so those converters decide what happens on empty or Nothing input. It
' handles user collections, single user entries, authenticated-user settings, and type and size
' counters, and holds no shared state.
Imports KmCommonModule
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3
Namespace V32toV23.UserAuth
Public Class CUser

    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV32.Device.UserAuth.CUserInfoCollection) As DataObjectV23.Device.UserAuth.CUserInfoCollection

        Dim cnvTmp As DataObjectV30.Device.UserAuth.CUserInfoCollection
        cnvTmp = DataConvertV421.UnityToUnity.V32toV30.UserAuth.CUser.CreateCollection(sourceList)
        CreateCollection = DataConvertV421.UnityToUnity.V30toV23.UserAuth.CUser.CreateCollection(cnvTmp)

    End Function
    ''' <summary>
    ''' Builds the full V30 collection from sourceList before moving anything. The V30toV23 step
    ''' then places the entries into destList from intStartIndex onward, and its integer is returned
    ''' unchanged.
    ''' </summary>
    Public Shared Function MoveCollection( _
        ByVal sourceList As DataObjectV32.Device.UserAuth.CUserInfoCollection, _
        ByRef destList As DataObjectV23.Device.UserAuth.CUserInfoCollection, _
        ByVal intStartIndex As Integer) As Integer


        Dim cnvTmp As DataObjectV30.Device.UserAuth.CUserInfoCollection
        cnvTmp = DataConvertV421.UnityToUnity.V32toV30.UserAuth.CUser.CreateCollection(sourceList)
        MoveCollection = DataConvertV421.UnityToUnity.V30toV23.UserAuth.CUser.MoveCollection(cnvTmp, _
                                                                                                destList, _
                                                                                                intStartIndex)

    End Function
    ''' <summary>
    ''' Because dest is ByVal, a destination object created by the second step does not reach the
    ''' caller's variable, so callers must use the returned CUserInfo.
    ''' </summary>
    Public Shared Function ConvertItem( _
        ByVal source As DataObjectV32.Device.UserAuth.CUserInfo, _
        ByVal dest As DataObjectV23.Device.UserAuth.CUserInfo) As DataObjectV23.Device.UserAuth.CUserInfo

        Dim cnvTmp As DataObjectV30.Device.UserAuth.CUserInfo

        cnvTmp = DataConvertV421.UnityToUnity.V32toV30.UserAuth.CUser.ConvertItem(source, Nothing)
        ConvertItem = DataConvertV421.UnityToUnity.V30toV23.UserAuth.CUser.ConvertItem(cnvTmp, dest)
    End Function
    Public Shared Function ConvertAuthUserSetting( _
        ByVal source As DataObjectV32.Device.UserAuth.Parameter.CAuthUserSetting, _
        ByRef dest As DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting) As DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting

        Dim cnvTmp As DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting
        ' The intermediate setting starts from Nothing. The caller's dest, passed ByRef, is
        ' forwarded to the final step so it can be filled or replaced there.
        cnvTmp = DataConvertV421.UnityToUnity.V32toV30.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing)
        ConvertAuthUserSetting = DataConvertV421.UnityToUnity.V30toV23.UserAuth.CUser.ConvertAuthUserSetting(cnvTmp, dest)
    End Function
    Public Shared Function ConvertTypeCounter( _
        ByVal source As DataObjectV32.Device.UserAuth.Parameter.CTypeCounter, _
        ByRef dest As DataObjectV23.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV23.Device.UserAuth.Parameter.CTypeCounter


        Dim cnvTmp As DataObjectV30.Device.UserAuth.Parameter.CTypeCounter

        cnvTmp = DataConvertV421.UnityToUnity.V32toV30.UserAuth.CUser.ConvertTypeCounter(source, Nothing)
        ConvertTypeCounter = DataConvertV421.UnityToUnity.V30toV23.UserAuth.CUser.ConvertTypeCounter(cnvTmp, dest)
    End Function

    Public Shared Function ConvertSizeCounter( _
        ByVal source As DataObjectV32.Device.UserAuth.Parameter.CSizeCounter, _
        ByRef dest As DataObjectV23.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV23.Device.UserAuth.Parameter.CSizeCounter

        Dim cnvTmp As DataObjectV30.Device.UserAuth.Parameter.CSizeCounter

        cnvTmp = DataConvertV421.UnityToUnity.V32toV30.UserAuth.CUser.ConvertSizeCounter(source, Nothing)
        ConvertSizeCounter = DataConvertV421.UnityToUnity.V30toV23.UserAuth.CUser.ConvertSizeCounter(cnvTmp, dest)
    End Function

End Class
End Namespace
