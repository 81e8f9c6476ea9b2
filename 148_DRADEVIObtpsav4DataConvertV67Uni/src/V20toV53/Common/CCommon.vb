' Maps a V20 edit flag to the V53 edit flag type.
Namespace V20toV53.Common
    Public Class CCommon
        Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v2.DataObject.Device.Common.CEnumDefine.EEditFlag) _
        As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag

            ' The argument is not read, so every input yields the V53 enum's default value.
            Dim result As New DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag()
            Return result
        End Function

    End Class

End Namespace
