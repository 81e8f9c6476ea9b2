' Converts V3.4 device objects into V6.4 ones by allocating a fresh V6.4 object and copying or
' translating each field into it. DevicetoV64 copies the identity fields straight across.
' DataDatatoV64 builds the device data tree and hands the address-book and authentication parts to
' the per-type converters in the Address and UserAuth namespaces. CCommon provides the shared
' helpers those converters call to map edit flags and turn text settings into Booleans.
Namespace V34toV64
    Public Class CConvertDevice
        Public Shared Function DevicetoV64(ByVal _Device As DataObjectV34.CDevice) As DataObjectV64.CDevice
            ' Assigning to the function name sets the return value, so the With block fills this
            ' new object and only reads from the source.
            DevicetoV64 = New DataObjectV64.CDevice

            With DevicetoV64
                .FWVersion = _Device.FWVersion
                .HostAddress = _Device.HostAddress
                .MacAddress = _Device.MacAddress
                .ModelName = _Device.ModelName
                .SysName = _Device.SysName
                .SysObjectId = _Device.SysObjectId
            End With
        End Function

        'MFP配布パラメータ対応
        Public Shared Function DataDatatoV64(ByVal source As DataObjectV34.Device.CDeviceData, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV64.Device.CDeviceData
            DataDatatoV64 = New DataObjectV64.Device.CDeviceData
            ' アドレス帳情報

            With DataDatatoV64
                ' The address container is created even when the source has no address data, so
                ' the result always has a non-null Address. Its AbbrCollection is filled only when
                ' the source collection exists.
                .Address = New DataObjectV64.Device.CAddress

                If Not source.Address Is Nothing Then
                    If Not source.Address.AbbrCollection Is Nothing Then
                        .Address.AbbrCollection = Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
                    End If
                End If

                ' Unlike Address, Authentication stays unset on the result when the source has
                ' none.
                If Not source.Authentication Is Nothing Then
                    .Authentication = New DataObjectV64.Device.CAuthentication
                    ' Passing Nothing as the destination makes ConvertItem allocate a new V6.4
                    ' setting and return it.
                    .Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing)
                    If Not source.Authentication.UserCollection Is Nothing Then
                        ' Only the user collection conversion receives the application options.
                        .Authentication.UserCollection = UserAuth.CUser.CreateCollection(source.Authentication.UserCollection, oAppOption)
                    End If
                    If Not source.Authentication.TrackCollection Is Nothing Then
                        .Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection)
                    End If
                End If
            End With
        End Function

    End Class
End Namespace

Namespace V34toV64.Common
    Public Class CCommon

        ''' --------------------------------------------------
        ''' <summary>
        ''' 編集状態変換関数
        ''' </summary>
        ''' <param name="objEditFlag">編集状態</param>
        ''' <returns>編集状態(V3.4からV6.4へ変換)</returns>
        ''' <remarks></remarks>
        ''' --------------------------------------------------
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV34.Device.Common.CEnumDefine.EEditFlag) As DataObjectV64.Device.Common.CEnumDefine.EEditFlag
            ' Maps each V3.4 edit flag to the V6.4 member of the same name. A value outside these
            ' seven cases matches no branch, so the function ends without Return and yields the
            ' V6.4 enum's zero value.
            Select Case objEditFlag
                Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DataObjectV64.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DataObjectV64.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DataObjectV64.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
        End Function

        ''' --------------------------------------------------
        ''' <summary>
        ''' 文字から真偽値へ変換
        ''' </summary>
        ''' <param name="strParam">文字</param>
        ''' <returns>真偽値</returns>
        ''' <remarks></remarks>
        ''' --------------------------------------------------
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ' In VB a Nothing string compares equal to "", so both null and empty input give False
            ' without reaching the conversion.
            If strParam = "" Then
                Return False
            Else
                ' CType accepts "True" or "False" in any letter case, and numeric text where "0"
                ' gives False and other numbers give True. Any other text throws
                ' InvalidCastException to the caller.
                Return CType(strParam, Boolean)
            End If
        End Function
    End Class


End Namespace
