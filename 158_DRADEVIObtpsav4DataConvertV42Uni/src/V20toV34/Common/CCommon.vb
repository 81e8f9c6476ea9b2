Imports DataObjectV2 = DRADEVIO.bt.psa.v2.DataObject

Namespace V20toV34.Common
	Public Class CCommon

        ''' <summary>
        ''' GetEditFlag
        ''' </summary>
		Public Overloads Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV2.Device.Common.CEnumDefine.EEditFlag) As DataObjectV34.Device.Common.CEnumDefine.EEditFlag
            Dim objEditFlagNew As DataObjectV34.Device.Common.CEnumDefine.EEditFlag

            'strategy - {v2.0 -> v3.0 -> v3.4}
            '(could not find the XXX_Convert in "v30toV34.Common.vb", ommitted)
            '---------------------------------------------------------------------------------------------------

            Return objEditFlagNew
        End Function

	End Class
End Namespace
