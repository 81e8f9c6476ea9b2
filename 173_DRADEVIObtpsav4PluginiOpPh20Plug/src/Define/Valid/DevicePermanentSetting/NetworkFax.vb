' Checks a network fax permanent-setting object against its definition object, field by field, and
' reports whether every field passed. Valids clears the shared ErrorLists inherited from
' CommonCheck. It then runs chkDefineItem on the report error setting, the fax type, the IP fax
' adapter address and port, and the monochrome compression value. For each failure it records a
' fixed NETWORK_FAX identifier through setErrorItem. Every field is checked even after a failure,
' so one call can record several errors.
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.Define.Valid.Check
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.Define.Objects.DevicePermanentSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.Define.Constant


Namespace Define.Valid.DevicePermanentSetting
Public Class NetworkFax
    Inherits CommonCheck

#Region "VALID"

    '共通(Each)定義体チェック
    Public Shared Function Valids(ByVal objCheckObject As CNetworkFaxPermanentInf, ByVal objDefObject As CNetworkFax) As Boolean

        'エラーリストのクリア
        ErrorLists.Clear()

        ' ErrorLists is reached from a Shared method, so it is shared state. The errors from this
        ' call stay there only until the next Valids call of any CommonCheck subclass clears them,
        ' and the caller must read them before then.
        With objCheckObject

            ' 100-2_IORF20_FAX_Button
            ' 100-A_IORF20_FAX_Report
            With .Report

                ' 101-1_IORF20_FAX_Report_NetworkFAXError
                If chkDefineItem(.NetworkFaxError, objDefObject.Report.NetworkFaxError) = False Then
                    Call setErrorItem(Constant.Fixed.NETWORK_FAX.Report_NetworkFaxError)
                End If

            End With

            ' 100-B_IORF20_FAX_NetworkFAXSetting
            With .NetworkFaxSetting

                ' 101-1_IORF20_FAX_NetworkFAXSetting_Type
                If chkDefineItem(.TypeInfo, objDefObject.NetworkFaxSetting.Type) = False Then
                    Call setErrorItem(Constant.Fixed.NETWORK_FAX.NetworkFaxSetting_Type)
                End If

                ' 101-2_IORF20_FAX_NetworkFAXSetting_IPFAXAdapterSettings
                With .SipFax

                    ' 102-1_IORF20_FAX_NetworkFAXSetting_IPFAXAdapterSettings_IPAddress
                    If chkDefineItem(.AdapterIPAddress, objDefObject.NetworkFaxSetting.SipFax.IpAddress) = False Then
                        ' A wrong adapter address alone leaves one entry in ErrorLists, which is
                        ' enough for the function to return False.
                        Call setErrorItem(Constant.Fixed.NETWORK_FAX.NetworkFaxSetting_SipFax_IpAddress)
                    End If

                    ' 102-2_IORF20_FAX_NetworkFAXSetting_IPFAXAdapterSettings_PortUsed
                    If chkDefineItem(.AdapterPortNo, objDefObject.NetworkFaxSetting.SipFax.PortNo) = False Then
                        Call setErrorItem(Constant.Fixed.NETWORK_FAX.NetworkFaxSetting_SipFax_PortNo)
                    End If

                End With

                ' 101-3_IORF20_FAX_NetworkFAXSetting_CompressionMonochrome
                If chkDefineItem(.CompressMono, objDefObject.NetworkFaxSetting.CompressMono) = False Then
                    Call setErrorItem(Constant.Fixed.NETWORK_FAX.NetworkFaxSetting_CompressMono)
                End If

            End With

        End With

        'エラーリストが存在の場合、関数FALSEを戻す
        If ErrorLists.Count > 0 Then Return False
        Return True

    End Function
#End Region

End Class
End Namespace
