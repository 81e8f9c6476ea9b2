Imports DataTypeV20 = DRADEVIO.bt.psa.v2.DataObject
Imports DataTypeV40101 = DRADEVIO.bt.psa.v4.DataObjectV401

Namespace V20toV401.Common

	Public Class CCommon

#Region "Covert Enume"

		''' <summary>
		''' Returning Nothing from an enum function yields the V4.01 enum's zero value, for every
		''' input flag.
		''' </summary>
		Public Shared Function GetEditFlag(objEditFlag As DataTypeV20.Device.Common.CEnumDefine.EEditFlag) As DataTypeV40101.Device.Common.CEnumDefine.EEditFlag

            '----------------------------------------------------------
            'Treat as Special Case
            '#8255 Not Support Convert V20 to V4.01 (Text)
            Return Nothing
		End Function

#End Region

	End Class

End Namespace
