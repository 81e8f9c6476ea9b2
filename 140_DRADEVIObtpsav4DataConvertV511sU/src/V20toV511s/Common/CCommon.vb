' Maps a V20 edit flag to the V511s edit-flag enum, but returns that enum's default value for
' every input.
Namespace V20toV511s.Common
	Public Class CCommon

        Public Shared Function GetEditFlag( _
            ByVal objEditFlag As DRADEVIO.bt.psa.v2.DataObject.Device.Common.CEnumDefine.EEditFlag) _
            As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Common.CEnumDefine.EEditFlag

            Return Nothing
        End Function

	End Class
End Namespace
