' Converts device records from the 2.0 object model to 3.0. The basic device identity is copied
' field by field into a new 3.0 object. The detailed device data instead goes through two stages:
' first to 2.3, then to 3.0 via the v4 library's V23toV30 converter.
Imports DRADEVIO.bt.psa.v2.DataObject
Imports DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23
Imports DRADEVIO.bt.psa.v3.DataObjectV30
Imports DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30
Imports DRADEVIO.bt.psa.v4.DataObjectV40


Namespace V20toV30
    ''' <summary>
    ''' デバイス変換クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CConvertDevice

        ''' <summary>
        ''' デバイス詳細変換処理を行う(TransferFile---->DeviceData)
        ''' </summary>
        ''' <param name="_Device">Device データ</param>
        ''' <returns>変換後 CDevice</returns>
        ''' <remarks>新規プロジェクト作成</remarks>
        Public Overloads Shared Function DeviceToV30(ByVal _Device As v2.DataObject.CDevice) As v3.DataObjectV30.CDevice

            ' Only the six identifying fields below are carried over; every other property of the
            ' new device keeps the default given by the 3.0 type.
            Dim m_Devive As New v3.DataObjectV30.CDevice

            m_Devive.FWVersion = _Device.FWVersion
            m_Devive.HostAddress = _Device.HostAddress
            m_Devive.MacAddress = _Device.MacAddress
            m_Devive.ModelName = _Device.ModelName
            m_Devive.SysName = _Device.SysName
            m_Devive.SysObjectId = _Device.SysObjectId

            Return m_Devive

        End Function

        ''' <summary>
        ''' デバイス詳細変換処理を行う
        ''' </summary>
        ''' <param name="source">Ver2 デバイス詳細設定</param>
        ''' <returns>Ver3 デバイス詳細設定</returns>
        ''' <remarks>version2.0 ---> version3.0変換処理を行う</remarks>
        Public Overloads Shared Function DataDataToV30(ByVal source As v2.DataObject.Device.CDeviceData) As v3.DataObjectV30.Device.CDeviceData
            Dim tmpV23 As New v2.DataObjectV23.Device.CDeviceData
            ' The instance created by New on the line above is replaced at once by the first
            ' stage's result.
            tmpV23 = v2.DataConvertV23.UnityToUnity.V20toV23.CConvertDevice.DataDataToV23(source)
            Return v4.DataConvertV40.UnityToUnity.V23toV30.CConvertDevice.DataDataToV30(tmpV23)
        End Function

    End Class
End Namespace
