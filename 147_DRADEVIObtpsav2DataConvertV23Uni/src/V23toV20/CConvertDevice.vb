' Converts V23 device objects into their V20 counterparts. DeviceToV20 builds a V20 device from
' the device's identity values only. DataDataToV23 builds the V20 device data in a separate call.
' It passes the address abbreviations to the Address.CAbbr converter, and the authentication
' settings, users and tracks to the converters in V23toV20.UserAuth. Each function allocates a new
' V20 object and returns it, so the caller decides how the device and its data are put together.
Imports DRADEVIO.bt.psa.v2.DataObject
Imports DRADEVIO.bt.psa.v2.DataObjectV23
Namespace V23toV20
    ''' <summary>
    '''  クラス名       :CConvertDevice
    '''  クラス概要     :Device変換処理を示すクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CConvertDevice


        ''' <summary>
        ''' 変換処理 Device（DeviceV23->DeviceV20）
        ''' </summary>
        ''' <param name="_Device">DeviceV23</param>
        ''' <returns>DeviceV20</returns>
        ''' <remarks></remarks>
        Public Shared Function DeviceToV20(ByVal _Device As DataObjectV23.CDevice) As DataObject.CDevice
            'Deviceコピー時、DeviceDataはコピーしない
            Dim wkDevice As DataObject.CDevice = New DataObject.CDevice
            '階層２のプロパティコピー
            wkDevice.FWVersion = _Device.FWVersion
            wkDevice.HostAddress = _Device.HostAddress
            wkDevice.MacAddress = _Device.MacAddress
            wkDevice.ModelName = _Device.ModelName
            wkDevice.SysName = _Device.SysName
            wkDevice.SysObjectId = _Device.SysObjectId
            ' Only these six values are set. Everything else on the new V20 device keeps what its
            ' constructor gives it, so device data has to be converted and attached separately.
            Return wkDevice
        End Function



        ''' <summary>
        ''' 変換処理 DeviceData（DeviceDataV23->DeviceDataV20）
        ''' </summary>
        ''' <param name="_DeviceData">DeviceDataV23</param>
        ''' <returns>DeviceDataV20</returns>
        ''' <remarks></remarks>
        Public Shared Function DataDataToV23(ByVal _DeviceData As DataObjectV23.Device.CDeviceData) As DataObject.Device.CDeviceData
            ' The V20 address container is always created, even when the V23 data has no Address,
            ' so the result never carries a null Address. AbbrCollection is assigned only when the
            ' source provides both an Address and an AbbrCollection.
            Dim wkDeviceData As New DataObject.Device.CDeviceData
            '内部データのコピー(Abbr)
            wkDeviceData.Address = New DataObject.Device.CAddress

            'Address.AbbrCollectionがIF側で生成されていない場合にnullになる対応
            If _DeviceData.Address Is Nothing Then
                'nop
            Else
                If _DeviceData.Address.AbbrCollection Is Nothing Then
                    'nop
                Else
                    wkDeviceData.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
            End If



            ' Unlike Address, the V20 Authentication is not assigned when the source has none, so
            ' it keeps whatever the CDeviceData constructor sets.
            If _DeviceData.Authentication Is Nothing Then
                'nop
            Else
                ' Passing Nothing as the target makes CAuthSetting.ConvertItem create a new V20
                ' AuthSetting and return it. Any V23 AuthSetting sub-object it reads must be
                ' non-null.
                wkDeviceData.Authentication = New DataObject.Device.CAuthentication
                '認証設定情報コピー
                wkDeviceData.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)

                'UserCollectionがIF側で生成されていない場合にnullになる対応
                If _DeviceData.Authentication.UserCollection Is Nothing Then
                    'nop
                Else
                    'ユーザーコピー
                    wkDeviceData.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection)
                End If


                'TrackCollectionがIF側で生成されていない場合にnullになる対応
                If _DeviceData.Authentication.TrackCollection Is Nothing Then
                    'nop
                Else
                    'トラックコピー
                    wkDeviceData.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
                End If

            End If

            ' The user and track collections are each assigned only when the V23 collection
            ' exists. Otherwise they stay as the new CAuthentication's constructor leaves them.
            Return wkDeviceData

        End Function
    End Class
End Namespace
