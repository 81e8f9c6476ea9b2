' Maps a V20 edit-flag value to the V67 edit-flag type; the result is the V67 enum's default
' value, Nothing, and does not depend on the argument.
Imports V20 = DRADEVIO.bt.psa.v2.DataObject.Device.Common.CEnumDefine
Imports V30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine
Imports V23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine
Imports V31 = DRADEVIO.bt.psa.v4.DataObjectV31.Device.Common.CEnumDefine
Imports V67 = DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine

Namespace V20toV67.Common
    Public Class CCommon
        Public Shared Function GetEditFlag(ByVal objEditFlag As V20.EEditFlag) As V67.EEditFlag

            Dim objNewEditFlag As V67.EEditFlag = Nothing

            Return objNewEditFlag

        End Function

    End Class
End Namespace
