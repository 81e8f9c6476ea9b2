' Maps V20 edit flags to V40 only trivially: GetEditFlag ignores its argument and returns Nothing,
' which Visual Basic turns into the enum's zero value.
Imports DataTypeV20 = DRADEVIO.bt.psa.v2.DataObject
Imports DataTypeV40 = DRADEVIO.bt.psa.v4.DataObjectV40

Namespace V20toV40.Common

	Public Class CCommon

#Region "Covert Enume"

		Public Shared Function GetEditFlag(objEditFlag As DataTypeV20.Device.Common.CEnumDefine.EEditFlag) As DataTypeV40.Device.Common.CEnumDefine.EEditFlag

            '----------------------------------------------------------
            'Treat as Special Case
            Return Nothing
		End Function

#End Region

	End Class

End Namespace
