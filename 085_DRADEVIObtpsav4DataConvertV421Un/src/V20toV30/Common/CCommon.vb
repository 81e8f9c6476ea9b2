' Maps a V2.0 edit flag to the V3.0 edit flag type without reading the argument.
Option Explicit On
Option Strict On

Imports DataConvertV23 = DRADEVIO.bt.psa.v2.DataConvertV23
Imports DataObjectV20 = DRADEVIO.bt.psa.v2.DataObject
Imports DataObjectV23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports DataConvertV30 = DRADEVIO.bt.psa.v4.DataConvertV421
Imports DataObjectV30 = DRADEVIO.bt.psa.v3.DataObjectV30

Imports DataConvertUnityV23V30 = DRADEVIO.bt.psa.v4.DataConvertV421.UnityToUnity.V23toV30
Imports DataConvertUnityV20V23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23

Namespace V20toV30.Common

Public Class CCommon

    ''' <summary>
    ''' Returning Nothing from an enum-typed function yields that enum's default value, so every
    ''' input gives the same V3.0 flag.
    ''' </summary>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV20.Device.Common.CEnumDefine.EEditFlag) As DataObjectV30.Device.Common.CEnumDefine.EEditFlag
        Return Nothing
    End Function

End Class
End Namespace
