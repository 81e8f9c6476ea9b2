' Maps device setting values for conversion to a monochrome target, using shared functions that
' keep no state. GetEditFlag passes the four known edit flags through unchanged.
' ConvertFunctionLimitForMonochrom reduces a function-limit string to "All" or "Off", and the
' UserAuth converters apply it to each copy, print and print-send limit.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v4.DataObjectV61.Device.Common.CEnumDefine

Namespace AllToMonochrom.Common
    Public Class CCommon

#Region "Method"

        ''' <summary>
        ''' Returns the input unchanged for Deleted, Appended, Modified and Registered.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v4.DataObjectV61.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v4.DataObjectV61.Device.Common.CEnumDefine.EEditFlag

            Dim objRetEditFlag As DRADEVIO.bt.psa.v4.DataObjectV61.Device.Common.CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case DRADEVIO.bt.psa.v4.DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DRADEVIO.bt.psa.v4.DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DRADEVIO.bt.psa.v4.DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DRADEVIO.bt.psa.v4.DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DRADEVIO.bt.psa.v4.DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DRADEVIO.bt.psa.v4.DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DRADEVIO.bt.psa.v4.DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DRADEVIO.bt.psa.v4.DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DRADEVIO.bt.psa.v4.DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DRADEVIO.bt.psa.v4.DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DRADEVIO.bt.psa.v4.DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DRADEVIO.bt.psa.v4.DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DRADEVIO.bt.psa.v4.DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DRADEVIO.bt.psa.v4.DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Appended

                ' Any value outside those four flags ends here and yields the default value of
                ' EEditFlag, since objRetEditFlag is never assigned.
                Case Else
                    Return objRetEditFlag

            End Select
        End Function

        ''' <summary>
        ''' For example, ("BlackOnly", True) returns "All", ("BlackOnly", False) returns "Off",
        ''' "All" stays "All", and an unlisted string such as "Full" returns "Off" whatever
        ''' bBlackToAll is.
        ''' </summary>
        Public Shared Function ConvertFunctionLimitForMonochrom(ByVal source As String, ByVal bBlackToAll As Boolean) As String
            ' Nothing becomes an empty string rather than "Off", so the result is never Nothing.
            If source Is Nothing Then
                Return ""
            End If
            Select Case source
                ' Values that already suit a monochrome device pass through as they are.
                Case "All", "Off"
                    Return source
                Case "BlackOnly"
                    ' In the shown callers, bBlackToAll comes from the app option
                    ' BulkFunctionConvertBluckOnlyIsTrue, and True widens a black-only limit to
                    ' full use.
                    If bBlackToAll Then
                        Return "All"
                    End If
                    Return "Off"
                ' Unknown values are closed off rather than kept.
                Case Else
                    Return "Off"
            End Select
        End Function

#End Region

    End Class
End Namespace
