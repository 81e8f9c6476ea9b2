' Gives the V23toV40 namespace its device and device-data conversions by forwarding each call
' unchanged to DataConvertV40.UnityToUnity.V23toV40.CConvertDevice and returning that result.
' Unlike the other V23toV40 converters shown, it uses no DataObjectV30 stage and keeps no state.
Imports DRADEVIO.bt.psa.v2

Namespace V23toV40

#Region "UNITY_CONVERT"
    ''' -----------------------------------------------------------------------------
    ''' Project	 : V1
    ''' Class	 : CConvertDevice
    ''' 
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' 	データ変換
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' <history>
    ''' 	2008/09/25	Created
    ''' </history>
    ''' -----------------------------------------------------------------------------
#End Region
    Public Class CConvertDevice
#Region "メソッド"
#Region "地域変換した情報を取得"
        ''' <summary>
        '''     地域変換した情報を取得
        ''' </summary>
        ''' <param name="_Device">地域変換する対象の本体情報</param>
        ''' <returns>地域変換後の本体情報</returns>
        ''' <remarks></remarks>
        ''' <history>2008.10.02 すでに作成されている関数を利用するように変更</history>
        Public Shared Function DeviceToV40(ByVal _Device As DataObjectV23.CDevice) As DataObjectV40.CDevice
            Dim objRetDevice As DataObjectV40.CDevice
            ' The whole V23 device is converted by the existing converter in one call; handling of
            ' a Nothing device is left to it.
            objRetDevice = DataConvertV40.UnityToUnity.V23toV40.CConvertDevice.DeviceToV40(_Device)
            Return objRetDevice
        End Function
#End Region

#Region "本体情報を取得"
        ''' <summary>
        '''     本体情報を取得
        ''' </summary>
        ''' <param name="source">変換対象本体情報</param>
        ''' <returns>地域変換前の本体情報</returns>
        ''' <remarks></remarks>
        ''' <history>2008.10.02 すでに作成されている関数を利用するように変更</history>
        Public Shared Function DataDataToV40(ByVal source As DataObjectV23.Device.CDeviceData) As DataObjectV40.Device.CDeviceData
            Dim objRetDevData As DataObjectV40.Device.CDeviceData
            ' Same single delegation for the device data alone; this method adds no logic of its
            ' own.
            objRetDevData = DataConvertV40.UnityToUnity.V23toV40.CConvertDevice.DataDataToV40(source)
            Return objRetDevData
        End Function
#End Region


#End Region


    End Class

End Namespace
