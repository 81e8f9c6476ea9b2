' Checks a soft key configuration against device capabilities and reports each offending slot by
' its SOFTKEY constant. Valids empties the shared Validater.ErrorLists, then makes three passes
' over slots one to five, plus slot six when the panel size is 10.1. The passes require an
' application id for the "OpenapiAppliAndIws" key, reject "VoiceGuidance" keys when voice guidance
' is off, and reject both open API keys when open API applications are off. The Boolean result
' only says whether any error was recorded, so callers read Validater.ErrorLists for detail before
' any other Valids call clears it.
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Define.Constant
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Define.Valid.Check
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Define.Objects.DevicePermanentSetting

Namespace Define.Valid.DevicePermanentSetting
    Public Class SoftKey
        Inherits CommonCheck

        ''' <summary>
        ''' IsVoiceGuidance and IsOpenApiAppli say whether the device supports those functions, and
        ''' PanelSize decides whether a sixth slot exists. SoftkeyList must hold at least five
        ''' entries, or six when PanelSize equals 10.1, and every checked entry needs a non-null
        ''' Key, or the indexing or Equals call fails instead of producing a validation error.
        ''' </summary>
        Public Overloads Shared Function Valids(
        ByVal objCheckObject As DataObjectV67.Device.AdminSetting.Permanent.Parameter.CSoftKeySetting, ByVal IsVoiceGuidance As Boolean, ByVal IsOpenApiAppli As Boolean, ByVal PanelSize As Double) As Boolean

            ' Validater is shared, so this clear also discards errors left by any earlier Valids
            ' call, including the weekly timer check.
            Validater.ErrorLists.Clear()

            With objCheckObject
                ' A slot set to "OpenapiAppliAndIws" needs an application id that is neither null
                ' nor only whitespace. For example, an id of "   " trims to length zero and
                ' reports SoftKey_1, just as a null id does. Key comparison is ordinal and
                ' case-sensitive.
                If objCheckObject.SoftkeyList.Item(0).Key.Equals("OpenapiAppliAndIws") Then
                    If objCheckObject.SoftkeyList.Item(0).ApplicationId Is Nothing Then
                        setErrorItem(SOFTKEY.SoftKey_1)
                    ElseIf objCheckObject.SoftkeyList.Item(0).ApplicationId.Trim().Length = 0 Then
                        setErrorItem(SOFTKEY.SoftKey_1)
                    End If
                End If
                If objCheckObject.SoftkeyList.Item(1).Key.Equals("OpenapiAppliAndIws") Then
                    If objCheckObject.SoftkeyList.Item(1).ApplicationId Is Nothing Then
                        setErrorItem(SOFTKEY.SoftKey_2)
                    ElseIf objCheckObject.SoftkeyList.Item(1).ApplicationId.Trim().Length = 0 Then
                        setErrorItem(SOFTKEY.SoftKey_2)
                    End If
                End If
                If objCheckObject.SoftkeyList.Item(2).Key.Equals("OpenapiAppliAndIws") Then
                    If objCheckObject.SoftkeyList.Item(2).ApplicationId Is Nothing Then
                        setErrorItem(SOFTKEY.SoftKey_3)
                    ElseIf objCheckObject.SoftkeyList.Item(2).ApplicationId.Trim().Length = 0 Then
                        setErrorItem(SOFTKEY.SoftKey_3)
                    End If
                End If
                If objCheckObject.SoftkeyList.Item(3).Key.Equals("OpenapiAppliAndIws") Then
                    If objCheckObject.SoftkeyList.Item(3).ApplicationId Is Nothing Then
                        setErrorItem(SOFTKEY.SoftKey_4)
                    ElseIf objCheckObject.SoftkeyList.Item(3).ApplicationId.Trim().Length = 0 Then
                        setErrorItem(SOFTKEY.SoftKey_4)
                    End If
                End If
                If objCheckObject.SoftkeyList.Item(4).Key.Equals("OpenapiAppliAndIws") Then
                    If objCheckObject.SoftkeyList.Item(4).ApplicationId Is Nothing Then
                        setErrorItem(SOFTKEY.SoftKey_5)
                    ElseIf objCheckObject.SoftkeyList.Item(4).ApplicationId.Trim().Length = 0 Then
                        setErrorItem(SOFTKEY.SoftKey_5)
                    End If
                End If
                ' Slot six is validated only when PanelSize is exactly the Double 10.1, so any
                ' other size, or a computed value that differs in its last bits, skips index 5
                ' entirely in all three passes.
                If PanelSize.Equals(10.1) Then
                    If objCheckObject.SoftkeyList.Item(5).Key.Equals("OpenapiAppliAndIws") Then
                        If objCheckObject.SoftkeyList.Item(5).ApplicationId Is Nothing Then
                            setErrorItem(SOFTKEY.SoftKey_6)
                        ElseIf objCheckObject.SoftkeyList.Item(5).ApplicationId.Trim().Length = 0 Then
                            setErrorItem(SOFTKEY.SoftKey_6)
                        End If
                    End If
                End If
                ' VB's And does not short-circuit, so Key is read even when IsVoiceGuidance is
                ' True. A slot holding "VoiceGuidance" on a device without voice guidance is an
                ' error.
                If Not IsVoiceGuidance And objCheckObject.SoftkeyList.Item(0).Key.Equals("VoiceGuidance") Then
                    setErrorItem(SOFTKEY.SoftKey_1)
                End If
                If Not IsVoiceGuidance And objCheckObject.SoftkeyList.Item(1).Key.Equals("VoiceGuidance") Then
                    setErrorItem(SOFTKEY.SoftKey_2)
                End If
                If Not IsVoiceGuidance And objCheckObject.SoftkeyList.Item(2).Key.Equals("VoiceGuidance") Then
                    setErrorItem(SOFTKEY.SoftKey_3)
                End If
                If Not IsVoiceGuidance And objCheckObject.SoftkeyList.Item(3).Key.Equals("VoiceGuidance") Then
                    setErrorItem(SOFTKEY.SoftKey_4)
                End If
                If Not IsVoiceGuidance And objCheckObject.SoftkeyList.Item(4).Key.Equals("VoiceGuidance") Then
                    setErrorItem(SOFTKEY.SoftKey_5)
                End If

                If PanelSize.Equals(10.1) Then
                    If Not IsVoiceGuidance And objCheckObject.SoftkeyList.Item(5).Key.Equals("VoiceGuidance") Then
                        setErrorItem(SOFTKEY.SoftKey_6)
                    End If
                End If

                ' This pass can report a slot a second time. A blank-id "OpenapiAppliAndIws" slot
                ' on a device without open API support calls setErrorItem for SoftKey_1 in both
                ' this pass and the first one.
                If Not IsOpenApiAppli And objCheckObject.SoftkeyList.Item(0).Key.Equals("OpenapiAppliAndIws") Then
                    setErrorItem(SOFTKEY.SoftKey_1)
                End If

                If Not IsOpenApiAppli And objCheckObject.SoftkeyList.Item(1).Key.Equals("OpenapiAppliAndIws") Then
                    setErrorItem(SOFTKEY.SoftKey_2)
                End If

                If Not IsOpenApiAppli And objCheckObject.SoftkeyList.Item(2).Key.Equals("OpenapiAppliAndIws") Then
                    setErrorItem(SOFTKEY.SoftKey_3)
                End If

                If Not IsOpenApiAppli And objCheckObject.SoftkeyList.Item(3).Key.Equals("OpenapiAppliAndIws") Then
                    setErrorItem(SOFTKEY.SoftKey_4)
                End If

                If Not IsOpenApiAppli And objCheckObject.SoftkeyList.Item(4).Key.Equals("OpenapiAppliAndIws") Then
                    setErrorItem(SOFTKEY.SoftKey_5)
                End If
                If PanelSize.Equals(10.1) Then
                    If Not IsOpenApiAppli And objCheckObject.SoftkeyList.Item(5).Key.Equals("OpenapiAppliAndIws") Then
                        setErrorItem(SOFTKEY.SoftKey_6)
                    End If
                End If


                ' "OpenApiApplication" is a separate key from "OpenapiAppliAndIws" and needs no
                ' application id here, but it is still refused when IsOpenApiAppli is False.
                If Not IsOpenApiAppli And objCheckObject.SoftkeyList.Item(0).Key.Equals("OpenApiApplication") Then
                    setErrorItem(SOFTKEY.SoftKey_1)
                End If

                If Not IsOpenApiAppli And objCheckObject.SoftkeyList.Item(1).Key.Equals("OpenApiApplication") Then
                    setErrorItem(SOFTKEY.SoftKey_2)
                End If

                If Not IsOpenApiAppli And objCheckObject.SoftkeyList.Item(2).Key.Equals("OpenApiApplication") Then
                    setErrorItem(SOFTKEY.SoftKey_3)
                End If

                If Not IsOpenApiAppli And objCheckObject.SoftkeyList.Item(3).Key.Equals("OpenApiApplication") Then
                    setErrorItem(SOFTKEY.SoftKey_4)
                End If

                If Not IsOpenApiAppli And objCheckObject.SoftkeyList.Item(4).Key.Equals("OpenApiApplication") Then
                    setErrorItem(SOFTKEY.SoftKey_5)
                End If
                If PanelSize.Equals(10.1) Then
                    If Not IsOpenApiAppli And objCheckObject.SoftkeyList.Item(5).Key.Equals("OpenApiApplication") Then
                        setErrorItem(SOFTKEY.SoftKey_6)
                    End If
                End If
            End With

            ' Every failed check in the passes above calls setErrorItem, and the result depends
            ' only on whether ErrorLists ended up non-empty.
            If Validater.ErrorLists.Count > 0 Then
                Return False
            End If

            Return True
        End Function

    End Class
End Namespace
