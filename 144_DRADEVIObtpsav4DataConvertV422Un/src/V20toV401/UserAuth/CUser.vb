Imports DataTypeV20 = DRADEVIO.bt.psa.v2.DataObject
Imports DataTypeV40101 = DRADEVIO.bt.psa.v4.DataObjectV401

Namespace V20toV401.UserAuth

''' <summary>
''' User conversions go to the V4.01 CUser converter, not CTrack, even though the counter parameter
''' types are the same.
''' </summary>
Public Class CUser

    ''' <summary>
    ''' Builds a V4.01 collection from the V20 one; there is no dest, so the returned collection is
    ''' the only output.
    ''' </summary>
    Public Shared Function CreateCollection(sourceList As DataTypeV20.Device.UserAuth.CUserInfoCollection) As DataTypeV40101.Device.UserAuth.CUserInfoCollection

        '----------------------------------------------------------
        'Treat as Special Case
        '#8255 Not Support Convert V20 to V4.01 (Text)
        ' as same V40............................
        Return DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V20toV401.UserAuth.CUser.CreateCollection(sourceList)
    End Function

    ''' <summary>
    ''' destList is passed by reference and intStartIndex passes through unchanged; the Integer
    ''' returned is the delegated converter's value as it stands.
    ''' </summary>
    Public Shared Function MoveCollection(sourceList As DataTypeV20.Device.UserAuth.CUserInfoCollection, ByRef destList As DataTypeV40101.Device.UserAuth.CUserInfoCollection, intStartIndex As Integer) As Integer

        '----------------------------------------------------------
        'Treat as Special Case
        '#8255 Not Support Convert V20 to V4.01 (Text)
        ' as same V40............................
        Return DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V20toV401.UserAuth.CUser.MoveCollection(sourceList, destList, intStartIndex)
    End Function

    ''' <summary>
    ''' dest is taken by value, so a replacement made further down never reaches the caller's
    ''' variable; use the return value.
    ''' </summary>
    Public Shared Function ConvertItem(source As DataTypeV20.Device.UserAuth.CUserInfo, dest As DataTypeV40101.Device.UserAuth.CUserInfo) As DataTypeV40101.Device.UserAuth.CUserInfo

        '----------------------------------------------------------
        'Treat as Special Case
        '#8255 Not Support Convert V20 to V4.01 (Text)
        ' as same V40............................
        Return DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V20toV401.UserAuth.CUser.ConvertItem(source, dest)
    End Function

    Public Shared Function ConvertAuthUserSetting(source As DataTypeV20.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DataTypeV40101.Device.UserAuth.Parameter.CAuthUserSetting) As DataTypeV40101.Device.UserAuth.Parameter.CAuthUserSetting

        '----------------------------------------------------------
        'Treat as Special Case
        '#8255 Not Support Convert V20 to V4.01 (Text)
        ' as same V40............................
        Return DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V20toV401.UserAuth.CUser.ConvertAuthUserSetting(source, dest)

    End Function

    ''' <summary>
    ''' The type and size counters here go through CUser in the V4.01 converter, not through CTrack.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(source As DataTypeV20.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataTypeV40101.Device.UserAuth.Parameter.CTypeCounter) As DataTypeV40101.Device.UserAuth.Parameter.CTypeCounter

        '----------------------------------------------------------
        'Treat as Special Case
        '#8255 Not Support Convert V20 to V4.01 (Text)
        ' as same V40............................
        Return DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V20toV401.UserAuth.CUser.ConvertTypeCounter(source, dest)

    End Function

    Public Shared Function ConvertSizeCounter(source As DataTypeV20.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataTypeV40101.Device.UserAuth.Parameter.CSizeCounter) As DataTypeV40101.Device.UserAuth.Parameter.CSizeCounter

        '----------------------------------------------------------
        'Treat as Special Case
        '#8255 Not Support Convert V20 to V4.01 (Text)
        ' as same V40............................
        Return DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V20toV401.UserAuth.CUser.ConvertSizeCounter(source, dest)

    End Function

End Class

End Namespace
