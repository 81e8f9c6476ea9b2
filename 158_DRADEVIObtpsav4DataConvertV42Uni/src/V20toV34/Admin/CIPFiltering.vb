Option Strict On
Option Explicit On
Option Infer Off
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v4


Namespace V20toV34.Admin
	Public Class CIPFiltering

#Region " Confluence Publics "

		''' <summary>
		''' IP フィルタリングを変換する
		''' </summary>
		Public Overloads Shared Function ConvertItem(ByVal source As v2.DataObject.Device.AdminSetting.Network.CIPFiltering, ByRef dest As v4.DataObjectV34.Device.AdminSetting.Network.CIPFiltering) As v4.DataObjectV34.Device.AdminSetting.Network.CIPFiltering

			' Nothing is passed as each intermediate destination; dest is used only by the 3.0 to
			' 3.4 step.
			Return v4.DataConvertV42.UnityToUnity.V30toV34.Admin.CIPFiltering.ConvertItem( _
				v4.DataConvertV42.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertItem( _
				v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertItem(source, Nothing), Nothing), dest)

		End Function

		''' <summary>
		''' 許可するIPアドレスの一覧を変換する
		''' </summary>
		Public Overloads Shared Function ConvertList(ByVal source As v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As v4.DataObjectV34.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

			' ConvertList takes no destination at any stage, so each step returns a result built
			' by that stage.
			Return v4.DataConvertV42.UnityToUnity.V30toV34.Admin.CIPFiltering.ConvertList( _
				v4.DataConvertV42.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertList( _
				v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertList(source)))

		End Function

#End Region

#Region " Confluence Privates "

#End Region

	End Class
End Namespace
