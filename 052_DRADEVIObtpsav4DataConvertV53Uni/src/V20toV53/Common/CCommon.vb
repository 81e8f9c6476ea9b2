' Maps a v2 edit flag onto the V53 edit flag enumeration type.
Option Strict On

Imports DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23
Imports DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30
Imports DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V30toV53

Imports CommonV53 = DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common

Namespace V20toV53.Common

Public Class CCommon
  Public Shared Function GetEditFlag(ByVal objEditFlag As v2.DataObject.Device.Common.CEnumDefine.EEditFlag) As CommonV53.CEnumDefine.EEditFlag
    ' Nothing converted to an enum yields its default value, so every input gives the same result.
    Return Nothing
  End Function
End Class

End Namespace
