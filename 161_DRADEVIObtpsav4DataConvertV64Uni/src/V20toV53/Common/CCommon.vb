' Declares a Shared GetEditFlag that takes a V20 edit flag and is typed to return the V53
' edit-flag enum.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v4.DataObjectV53
Imports DRADEVIO.bt.psa.v4.DataObjectV42


Namespace V20toV53.Common
Public Class CCommon

    Public Shared Function GetEditFlag(ByVal objEditFlag As v2.DataObject.Device.Common.CEnumDefine.EEditFlag) As v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag
        'do nothing
    End Function


End Class
End Namespace
