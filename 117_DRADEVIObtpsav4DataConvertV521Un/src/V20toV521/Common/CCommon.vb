' Maps a v2 edit flag to the V521 enum type, but the result is always the enum's default value,
' whatever the argument.
Imports Src = DRADEVIO.bt.psa.v2.DataObject.Device.Common
Imports Dst = DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common

Namespace V20toV521.Common
    Public Class CCommon
        Public Shared Function GetEditFlag(ByVal objEditFlag As Src.CEnumDefine.EEditFlag) As Dst.CEnumDefine.EEditFlag
            Dim editFlag As Dst.CEnumDefine.EEditFlag
            Return editFlag
        End Function

    End Class
End Namespace
