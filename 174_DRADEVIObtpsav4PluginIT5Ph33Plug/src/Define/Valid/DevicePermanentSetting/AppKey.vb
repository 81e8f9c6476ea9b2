' Validates the four application key assignments of a CApplicationKey against the device's
' capabilities. Valids clears the shared Validater.ErrorLists, then applies three rule groups to
' each slot from Key1 to Key4. A slot set to "OpenapiAppliAndIws" needs a non-blank application
' ID. A "VoiceGuidance" slot is rejected when IsVoiceGuidance is False, and "OpenapiAppliAndIws"
' or "OpenApiApplication" slots are rejected when IsOpenApiAppli is False. Each failure is
' recorded with the slot's APPKEY constant, and the result is True only when the list stays empty.
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Define.Valid.Check
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Define.Constant.Fixed

Namespace Define.Valid.DevicePermanentSetting

    Public Class AppKey
        Inherits DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Define.Valid.Check.CommonCheck

        Public Shared Function Valids(ByVal objCheckObject As DataObjectV67.Device.AdminSetting.Permanent.Parameter.CApplicationKey, _
                                      ByVal IsVoiceGuidance As Boolean, _
                                      ByVal IsOpenApiAppli As Boolean) As Boolean
            Validater.ErrorLists.Clear()

            With objCheckObject

                'Application Key 1
                If objCheckObject.Key1.Equals("OpenapiAppliAndIws") Then
                    If objCheckObject.ApplicationId1 Is Nothing Then
                        setErrorItem(APPKEY.ApplicationKey_1)
                    ElseIf objCheckObject.ApplicationId1.Trim.Length = 0 Then
                        setErrorItem(APPKEY.ApplicationKey_1)
                    End If
                End If
                'Application Key 2
                If objCheckObject.Key2.Equals("OpenapiAppliAndIws") Then
                    If objCheckObject.ApplicationId2 Is Nothing Then
                        setErrorItem(APPKEY.ApplicationKey_2)
                    ElseIf objCheckObject.ApplicationId2.Trim.Length = 0 Then
                        setErrorItem(APPKEY.ApplicationKey_2)
                    End If
                End If
                'Application Key 3
                If objCheckObject.Key3.Equals("OpenapiAppliAndIws") Then
                    If objCheckObject.ApplicationId3 Is Nothing Then
                        setErrorItem(APPKEY.ApplicationKey_3)
                    ElseIf objCheckObject.ApplicationId3.Trim.Length = 0 Then
                        setErrorItem(APPKEY.ApplicationKey_3)
                    End If
                End If
                'Application Key 4
                If objCheckObject.Key4.Equals("OpenapiAppliAndIws") Then
                    If objCheckObject.ApplicationId4 Is Nothing Then
                        setErrorItem(APPKEY.ApplicationKey_4)
                    ElseIf objCheckObject.ApplicationId4.Trim.Length = 0 Then
                        setErrorItem(APPKEY.ApplicationKey_4)
                    End If
                End If

                ' VB And does not short-circuit, so Key1.Equals runs even when IsVoiceGuidance is
                ' True, and only the combined result decides whether the slot is flagged.
                If Not IsVoiceGuidance And objCheckObject.Key1.Equals("VoiceGuidance") Then
                    setErrorItem(APPKEY.ApplicationKey_1)
                End If
                If Not IsVoiceGuidance And objCheckObject.Key2.Equals("VoiceGuidance") Then
                    setErrorItem(APPKEY.ApplicationKey_2)
                End If
                If Not IsVoiceGuidance And objCheckObject.Key3.Equals("VoiceGuidance") Then
                    setErrorItem(APPKEY.ApplicationKey_3)
                End If
                If Not IsVoiceGuidance And objCheckObject.Key4.Equals("VoiceGuidance") Then
                    setErrorItem(APPKEY.ApplicationKey_4)
                End If

                ' These rules are separate from the ID checks above. With Key1 =
                ' "OpenapiAppliAndIws", a blank ApplicationId1 and IsOpenApiAppli False,
                ' setErrorItem is called twice with ApplicationKey_1.
                If Not IsOpenApiAppli And objCheckObject.Key1.Equals("OpenapiAppliAndIws") Then
                    setErrorItem(APPKEY.ApplicationKey_1)
                End If
                If Not IsOpenApiAppli And objCheckObject.Key2.Equals("OpenapiAppliAndIws") Then
                    setErrorItem(APPKEY.ApplicationKey_2)
                End If
                If Not IsOpenApiAppli And objCheckObject.Key3.Equals("OpenapiAppliAndIws") Then
                    setErrorItem(APPKEY.ApplicationKey_3)
                End If
                If Not IsOpenApiAppli And objCheckObject.Key4.Equals("OpenapiAppliAndIws") Then
                    setErrorItem(APPKEY.ApplicationKey_4)
                End If

                ' A second OpenAPI key value, "OpenApiApplication", is rejected under the same
                ' flag but needs no application ID, since only "OpenapiAppliAndIws" is checked for
                ' one above.
                If Not IsOpenApiAppli And objCheckObject.Key1.Equals("OpenApiApplication") Then
                    setErrorItem(APPKEY.ApplicationKey_1)
                End If
                If Not IsOpenApiAppli And objCheckObject.Key2.Equals("OpenApiApplication") Then
                    setErrorItem(APPKEY.ApplicationKey_2)
                End If
                If Not IsOpenApiAppli And objCheckObject.Key3.Equals("OpenApiApplication") Then
                    setErrorItem(APPKEY.ApplicationKey_3)
                End If
                If Not IsOpenApiAppli And objCheckObject.Key4.Equals("OpenApiApplication") Then
                    setErrorItem(APPKEY.ApplicationKey_4)
                End If

            End With

            ' Errors from all three rule groups share the one list, so a single failure in any of
            ' the four slots makes the result False.
            If Validater.ErrorLists.Count > 0 Then
                Return False
            End If

            Return True

        End Function

    End Class

End Namespace
