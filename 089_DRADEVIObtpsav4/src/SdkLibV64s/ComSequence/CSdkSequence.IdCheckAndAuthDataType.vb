' Holds two small helpers used by the sequence class. isGoodId decides whether an identifier
' string counts as set. ConvertAuthDataType maps a user's authentication data type onto the
' device-setting enumeration, taking the device's own type into account. Neither helper touches
' class state, so they can be called in any order.
Imports DRADEVIO.bt.psa.v4.Utility

Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.DataConvert
Imports DRADEVIO.bt.psa.v4.DataObject

Imports DRADEVIO.bt.psa.v4.DataObjectV64s.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV64s.Device.Key
Imports DRADEVIO.bt.psa.v4.DataObjectV64s.Device.Box
Imports DRADEVIO.bt.psa.v4.DataObjectV64s.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV64s.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV64s.Device.Schedule
Imports DRADEVIO.bt.psa.v4.DataObjectV64s.Device.Job
Imports DRADEVIO.bt.psa.v4.DataObjectV64s.Device.NetworkSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV64s.Device.JobExecution
Imports DRADEVIO.bt.psa.v4.DataObjectV64s.Device.Approval
Imports DRADEVIO.bt.psa.v4.DataObjectV64s.Device.DeviceAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV64s.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV64s.Device.PolicyData
Imports DRADEVIO.bt.psa.v4.DataObjectV64s.Device.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV64s.OpenAPI.WebBrowser
Imports DRADEVIO.bt.psa.v4.DataObjectV64s.Device.OpenAPIModule
Imports DRADEVIO.bt.psa.v4.DataObjectV64s.Device.UserAuth

Imports DRADEVIO.bt.psa.v4.SdkLibV64s.Logger

Namespace SdkLibV64s.ComSequence

    Partial Public MustInherit Class CSdkSequence




        ''' <summary>
        ''' Treats Nothing, the empty string and exactly "0" as "no id". For example, "" and "0"
        ''' give False, while "00", " " and "5" all give True, because only exact matches are
        ''' rejected and no trimming or number parsing is done.
        ''' </summary>
        Protected Function isGoodId(ByVal id As String) As Boolean

            ' This check must come first so that the Equals checks below never see Nothing.
            If id Is Nothing Then
                Return False
            End If

            If "".Equals(id) Then
                Return False
            End If

            If "0".Equals(id) Then
                Return False
            End If

            Return True

        End Function



        ''' <summary>
        ''' The result depends on both arguments. If the device type is None, the result is None
        ''' whatever the user type is. Otherwise only the user type ExtraCardType yields
        ''' ExtraCardType, and every other value gives None.
        ''' </summary>
        Private Function ConvertAuthDataType(ByVal oDeviceType As CAuthDeviceSetting.AuthDataTypeEnum, ByVal oUserDeviceType As CUserAuthData.AuthDataTypeEnum) As CAuthDeviceSetting.AuthDataTypeEnum
            Dim enuOut As CAuthDeviceSetting.AuthDataTypeEnum = CAuthDeviceSetting.AuthDataTypeEnum.None

            ' The device type only acts as a gate. Apart from None, its value never reaches the
            ' result, so a device type of ExtraCardType and one of any other non-None value behave
            ' the same.
            If oDeviceType = CAuthDeviceSetting.AuthDataTypeEnum.None Then
                Return CAuthDeviceSetting.AuthDataTypeEnum.None
            End If

            ' VB runs only the first Case whose value matches. The None and ExtraCardType entries
            ' below that repeat an earlier label therefore never run, and the result is the same
            ' as with two cases.
            Select Case oUserDeviceType
                Case CUserAuthData.AuthDataTypeEnum.None
                    enuOut = CAuthDeviceSetting.AuthDataTypeEnum.None
                Case CUserAuthData.AuthDataTypeEnum.None
                    enuOut = CAuthDeviceSetting.AuthDataTypeEnum.None
                Case CUserAuthData.AuthDataTypeEnum.ExtraCardType
                    enuOut = CAuthDeviceSetting.AuthDataTypeEnum.ExtraCardType
                Case CUserAuthData.AuthDataTypeEnum.ExtraCardType
                    enuOut = CAuthDeviceSetting.AuthDataTypeEnum.ExtraCardType
                Case CUserAuthData.AuthDataTypeEnum.None
                    enuOut = CAuthDeviceSetting.AuthDataTypeEnum.None
                Case CUserAuthData.AuthDataTypeEnum.None
                    enuOut = CAuthDeviceSetting.AuthDataTypeEnum.None
                Case CUserAuthData.AuthDataTypeEnum.None
                    enuOut = CAuthDeviceSetting.AuthDataTypeEnum.None
                Case CUserAuthData.AuthDataTypeEnum.None
                    enuOut = CAuthDeviceSetting.AuthDataTypeEnum.None
                Case CUserAuthData.AuthDataTypeEnum.None
                    enuOut = CAuthDeviceSetting.AuthDataTypeEnum.None
                Case CUserAuthData.AuthDataTypeEnum.None
                    enuOut = CAuthDeviceSetting.AuthDataTypeEnum.None
                Case CUserAuthData.AuthDataTypeEnum.None
                    enuOut = CAuthDeviceSetting.AuthDataTypeEnum.None
                Case CUserAuthData.AuthDataTypeEnum.None
                    enuOut = CAuthDeviceSetting.AuthDataTypeEnum.None
                Case CUserAuthData.AuthDataTypeEnum.None
                    enuOut = CAuthDeviceSetting.AuthDataTypeEnum.None
                Case CUserAuthData.AuthDataTypeEnum.None
                    enuOut = CAuthDeviceSetting.AuthDataTypeEnum.None
                ' Any user type not listed above, including values added to the enumeration later,
                ' falls here and maps to None.
                Case Else
                    enuOut = CAuthDeviceSetting.AuthDataTypeEnum.None
            End Select

            Return enuOut
        End Function

    End Class

End Namespace
