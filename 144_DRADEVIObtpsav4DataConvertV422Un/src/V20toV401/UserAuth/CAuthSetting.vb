Imports DataTypeV20 = DRADEVIO.bt.psa.v2.DataObject
Imports DataTypeV40101 = DRADEVIO.bt.psa.v4.DataObjectV401

Namespace V20toV401.UserAuth

''' <summary>
''' Auth setting conversion goes to the V4.01 converter; dest is passed by reference, so the
''' caller's variable can be reassigned there.
''' </summary>
Public Class CAuthSetting

    Public Shared Function ConvertItem(source As DataTypeV20.Device.UserAuth.CAuthSetting, ByRef dest As DataTypeV40101.Device.UserAuth.CAuthSetting) As DataTypeV40101.Device.UserAuth.CAuthSetting

        '----------------------------------------------------------
        'Treat as Special Case
        '#8255 Not Support Convert V20 to V4.01 (Text)
        ' as same V40............................
        Return DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V20toV401.UserAuth.CAuthSetting.ConvertItem(source, dest)

    End Function

    ''' <summary>
    ''' Converts one domain info object, not a list, despite the name; dest is passed on by
    ''' reference as well.
    ''' </summary>
    Public Shared Function ConvertList(source As DataTypeV20.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As DataTypeV40101.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataTypeV40101.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

        '----------------------------------------------------------
        'Treat as Special Case
        '#8255 Not Support Convert V20 to V4.01 (Text)
        ' as same V40............................
        Return DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V20toV401.UserAuth.CAuthSetting.ConvertList(source, dest)

    End Function

End Class

End Namespace
