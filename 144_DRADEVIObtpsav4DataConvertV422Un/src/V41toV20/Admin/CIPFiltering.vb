' Converts V41 IP-address access-restriction settings and their address ranges into v2 DataObject
' types. Both calls go unchanged to DataConvertV41.UnityToUnity.V41toV20.Admin.CIPFiltering.
Imports DRADEVIO.bt.psa.v4.DataObjectV41
Imports DRADEVIO.bt.psa.v2

Namespace V41toV20.Admin
  '''<summary>
  '''IPアドレスによるアクセス制限情報の変換を行います。
  '''</summary>
  Public Class CIPFiltering

#Region "コンストラクタ"

    Public Sub New()

    End Sub

#End Region

#Region "変換"

    '''<summary>
    '''情報を変換します。
    '''</summary>
    '''<param name="source">変換対象のデータ</param>
    Public Overloads Shared Function ConvertItem(ByVal source As DataObjectV41.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DataObject.Device.AdminSetting.Network.CIPFiltering) As DataObject.Device.AdminSetting.Network.CIPFiltering

      ' dest is ByRef, so the callee may replace the caller's object as well as return it.
      Return DataConvertV41.UnityToUnity.V41toV20.Admin.CIPFiltering.ConvertItem(source,dest)
    End Function

	  '''<summary>
		'''リストを変換します。
		'''</summary>
		'''<param name="sourceList">変換対象のデータ</param>
    Public Overloads Shared Function ConvertList(ByVal sourceList As DataObjectV41.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

      ' Despite its name, ConvertList maps one address-range object to one, with no dest argument,
      ' so the return value is the only result.
      Return DataConvertV41.UnityToUnity.V41toV20.Admin.CIPFiltering.ConvertList(sourceList)

    End Function

#End Region

  End Class
End Namespace
