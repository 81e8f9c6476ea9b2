' Provides the entry points that turn a V41 device, or its device data alone, into v2 DataObject
' types. Both are forwarded unchanged to DataConvertV41.UnityToUnity.V41toV20.CConvertDevice.
Imports Microsoft.VisualBasic

Imports DRADEVIO.bt.psa.v4.DataObjectV41
Imports DRADEVIO.bt.psa.v2


Namespace V41toV20
  '''<summary>
  '''機器情報の変換を行います。
  '''</summary>
  Public Class CConvertDevice

#Region "コンストラクタ"

    Public Sub New()

    End Sub

#End Region

#Region "変換"

    '''<summary>
    '''機器情報を変換します。
    '''</summary>
    '''<param name="_Device">変換対象のデータ</param>
    Public Overloads Shared Function DeviceToV20(ByVal _Device As DataObjectV41.CDevice) As DataObject.CDevice

      ' A whole CDevice goes in and a new v2 CDevice comes out, since there is no destination
      ' argument.
      Return DataConvertV41.UnityToUnity.V41toV20.CConvertDevice.DeviceToV20(_Device)

    End Function

    '''<summary>
    '''機器情報を変換します。
    '''</summary>
    '''<param name="source">変換対象のデータ</param>
    Public Overloads Shared Function DataDataToV20(ByVal source As DataObjectV41.Device.CDeviceData) As DataObject.Device.CDeviceData

      ' This converts only the CDeviceData part, for callers that don't hold a full CDevice.
      Return DataConvertV41.UnityToUnity.V41toV20.CConvertDevice.DataDataToV20(source)

    End Function

#End Region

  End Class

End Namespace
