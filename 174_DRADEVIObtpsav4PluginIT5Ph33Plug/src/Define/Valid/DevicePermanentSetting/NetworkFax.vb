' Checks a network fax permanent setting read from the device against the IT5Ph33 definition
' object, one field at a time, and reports whether every field is accepted. Valids empties the
' shared Validater.ErrorLists and passes each device value with its matching definition item to
' the inherited chkDefineItem. On a rejection it calls setErrorItem with that field's NETWORK_FAX
' key. Every field is checked even after a failure, and the result comes from the error list
' alone, so that list should be read before another Valids call clears it.
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Define.Valid.Check

Namespace Define.Valid.DevicePermanentSetting
    Public Class NetworkFax : Inherits CommonCheck
        ''' --*****************************************************************
        ''' --機能  :  引数のIT5Ph33機器定義値の各パラメータが機器[}に設定可能な値かチェックする
        ''' --返り値:  機器[}に設定可能な場合:Ture 不可能な場合:false
        ''' --是受渡:  IT5Ph33機器定義値
        ''' --備考  :
        ''' --*****************************************************************
        Public Shared Function Valids(ByVal objCheckObject As DataObjectV67.Device.AdminSetting.Permanent.CNetworkFaxPermanentInf, ByVal objDefObject As Objects.DevicePermanentSetting.CNetworkFax) As Boolean
            '------------------------------------------------------------------------------
            Validater.ErrorLists.Clear()
            '------------------------------------------------------------------------------

            With objCheckObject
                With .Report
                    If Not (chkDefineItem(.NetworkFaxError _
                                            , objDefObject.Report.NetworkFaxError)) Then
                        setErrorItem(Constant.Fixed.NETWORK_FAX.Report_NetworkFaxError)
                    End If

                End With

                With .NetworkFaxSetting
                    ' The device side calls this value TypeInfo while the definition calls it
                    ' Type; the two are paired here despite the different names.
                    If Not (chkDefineItem(.TypeInfo _
                                           , objDefObject.NetworkFaxSetting.Type)) Then
                        setErrorItem(Constant.Fixed.NETWORK_FAX.NetworkFaxSetting_Type)
                    End If

                    With .SipFax
                        ' The adapter address and port are matched to the definition's SipFax
                        ' IpAddress and PortNo items, each with its own error key.
                        If Not (chkDefineItem(.AdapterIPAddress _
                                            , objDefObject.NetworkFaxSetting.SipFax.IpAddress)) Then
                            setErrorItem(Constant.Fixed.NETWORK_FAX.NetworkFaxSetting_SipFax_IpAddress)
                        End If

                        If Not (chkDefineItem(.AdapterPortNo _
                                             , objDefObject.NetworkFaxSetting.SipFax.PortNo)) Then
                            setErrorItem(Constant.Fixed.NETWORK_FAX.NetworkFaxSetting_SipFax_PortNo)
                        End If

                    End With

                    If Not (chkDefineItem(.CompressMono _
                                           , objDefObject.NetworkFaxSetting.CompressMono)) Then
                        setErrorItem(Constant.Fixed.NETWORK_FAX.NetworkFaxSetting_CompressMono)
                    End If
                End With
            End With
            '------------------------------------------------------------------------------
            If Validater.ErrorLists.Count > 0 Then
                ' Any key recorded by any of the five checks above makes the whole setting
                ' invalid.
                Return False
            Else
                Return True
            End If
        End Function
    End Class
End Namespace
