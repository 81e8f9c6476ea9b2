' Converts user authentication settings from V401 to V32 objects: the whole CAuthSetting through
' ConvertItem, and the Active Directory domain info through ConvertList. Both forward unchanged to
' DataConvertV401.UnityToUnity.V401toV32.UserAuth.CAuthSetting.
Option Strict On
Imports DRADEVIO.bt.psa.v4.DataObjectV401
Imports DRADEVIO.bt.psa.v3.DataObjectV32
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common.CEnumDefine

Namespace V401toV32.UserAuth
    ''' <summary>
    ''' セキュアプリント
    ''' </summary>
    Public Class CAuthSetting
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.CAuthSetting, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CAuthSetting) As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CAuthSetting
            ' dest is ByRef, so a replacement assigned by a ByRef delegated method also reaches
            ' the caller's variable.
            Return DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V401toV32.UserAuth.CAuthSetting.ConvertItem(source, dest)
        End Function

        '---------------------------------------------------------------------------
        '   概要    :   CActiveDirectoryDomainInfoリスト変換クラス
        '---------------------------------------------------------------------------
        Public Shared Shadows Function ConvertList(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
        As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            ' This takes and returns a single CActiveDirectoryDomainInfo object, not a collection
            ' type, whatever the method name says.
            Return DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V401toV32.UserAuth.CAuthSetting.ConvertList(source)

        End Function

    End Class
End Namespace
