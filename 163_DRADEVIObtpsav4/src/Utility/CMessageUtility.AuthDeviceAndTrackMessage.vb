' Builds namespace-qualified XML message strings from an authentication-device setting and from a
' tracking setting. Each function starts from the object returned by the argument's Copy. It then
' sets to Nothing the members that do not apply to the chosen mode or type, and passes the result
' to CXmlSerializeUtility.GetSerializedXml. The authentication message is then edited as text:
' ArraySize elements are inserted, an element name is rewritten and empty elements are removed.
' Both functions swallow every exception and return an empty string instead.
Option Strict On
Option Explicit On
Option Infer Off

Imports System.Resources
Imports System.IO

Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter

Namespace Utility

    Partial Public Class CMessageUtility

#Region " Message "

        ''' <summary>
        ''' Get AuthDeviceSetting Message
        ''' </summary>
        Public Shared Function GetAuthDeviceSettingMessage(ByVal AuthDeviceSetting As CAuthDeviceSetting, ByVal MessageNamespace As String) As String
            Dim StringWriter As New StringWriter
            Dim retXml As String
            ' All pruning below works on this copy rather than on the argument, so the caller's
            ' setting is only read. The Case Else branch also reads the argument again.
            Dim AuthDeviceSettingBuf As CAuthDeviceSetting = AuthDeviceSetting.Copy
            ' One flag per card type, set only in the multi-card-type scan below. A flag left
            ' False means that type's authentication info is cleared from IccAuthenticatonSetting.
            Dim existFelica As Boolean = False
            Dim existSsfc As Boolean = False
            Dim existFcfGeneral As Boolean = False
            Dim existFcfCampus As Boolean = False
            Dim existFelicaPrivate As Boolean = False
            Dim existMifare As Boolean = False
            Dim existMifarePid As Boolean = False
            Dim existNfc As Boolean = False

            Try

                ' The authentication type decides what is kept. Biometric keeps only the biometric
                ' part. Card types drop the biometric part and then drop either the whole
                ' CardAuthAttributeSetting or every attribute member except the one matching the
                ' type.
                Select Case AuthDeviceSettingBuf.AuthDataType

                    ' Biometric authentication carries no card settings. The later card-specific
                    ' block is skipped for this type.
                    Case CAuthDeviceSetting.AuthDataTypeEnum.Biometric
                        AuthDeviceSettingBuf.CardAuthSetting = Nothing

                    ' Mifare, Felica and Hid keep CardAuthSetting but send no per-card attribute
                    ' settings.
                    Case CAuthDeviceSetting.AuthDataTypeEnum.Mifare
                        AuthDeviceSettingBuf.BiometricAuthSetting = Nothing
                        AuthDeviceSettingBuf.CardAuthSetting.CardAuthAttributeSetting = Nothing

                    Case CAuthDeviceSetting.AuthDataTypeEnum.Felica
                        AuthDeviceSettingBuf.BiometricAuthSetting = Nothing
                        AuthDeviceSettingBuf.CardAuthSetting.CardAuthAttributeSetting = Nothing

                    Case CAuthDeviceSetting.AuthDataTypeEnum.Hid
                        AuthDeviceSettingBuf.BiometricAuthSetting = Nothing
                        AuthDeviceSettingBuf.CardAuthSetting.CardAuthAttributeSetting = Nothing

                    ' Keeps the HidIClass attribute member and clears the other seven attribute
                    ' members listed.
                    Case CAuthDeviceSetting.AuthDataTypeEnum.HidIClass
                        AuthDeviceSettingBuf.BiometricAuthSetting = Nothing
                        AuthDeviceSettingBuf.CardAuthSetting.CardAuthAttributeSetting.MifarePid = Nothing
                        AuthDeviceSettingBuf.CardAuthSetting.CardAuthAttributeSetting.Ssfc = Nothing
                        AuthDeviceSettingBuf.CardAuthSetting.CardAuthAttributeSetting.LegicPid = Nothing
                        AuthDeviceSettingBuf.CardAuthSetting.CardAuthAttributeSetting.FelicaPrivate = Nothing
                        AuthDeviceSettingBuf.CardAuthSetting.CardAuthAttributeSetting.MiFareE = Nothing
                        AuthDeviceSettingBuf.CardAuthSetting.CardAuthAttributeSetting.HidIClassE = Nothing
                        AuthDeviceSettingBuf.CardAuthSetting.CardAuthAttributeSetting.HidiClassSeos = Nothing

                    ' None clears both the biometric and the card sections. Unlike Biometric, it
                    ' still enters the card-specific block that begins after this Select.
                    Case CAuthDeviceSetting.AuthDataTypeEnum.None
                        AuthDeviceSettingBuf.BiometricAuthSetting = Nothing
                        AuthDeviceSettingBuf.CardAuthSetting = Nothing

                    Case CAuthDeviceSetting.AuthDataTypeEnum.TouchCardCac, CAuthDeviceSetting.AuthDataTypeEnum.TouchCardPiv
                        AuthDeviceSettingBuf.BiometricAuthSetting = Nothing
                        AuthDeviceSettingBuf.CardAuthSetting.CardAuthAttributeSetting = Nothing

                    ' Same pattern as HidIClass, but the MifarePid attribute member is the one
                    ' kept.
                    Case CAuthDeviceSetting.AuthDataTypeEnum.MifarePid
                        AuthDeviceSettingBuf.BiometricAuthSetting = Nothing
                        AuthDeviceSettingBuf.CardAuthSetting.CardAuthAttributeSetting.HidIClass = Nothing
                        AuthDeviceSettingBuf.CardAuthSetting.CardAuthAttributeSetting.Ssfc = Nothing
                        AuthDeviceSettingBuf.CardAuthSetting.CardAuthAttributeSetting.LegicPid = Nothing
                        AuthDeviceSettingBuf.CardAuthSetting.CardAuthAttributeSetting.FelicaPrivate = Nothing
                        AuthDeviceSettingBuf.CardAuthSetting.CardAuthAttributeSetting.MiFareE = Nothing
                        AuthDeviceSettingBuf.CardAuthSetting.CardAuthAttributeSetting.HidIClassE = Nothing
                        AuthDeviceSettingBuf.CardAuthSetting.CardAuthAttributeSetting.HidiClassSeos = Nothing

                    ' Keeps only the LegicPid attribute member out of the eight handled here.
                    Case CAuthDeviceSetting.AuthDataTypeEnum.LegicPid
                        AuthDeviceSettingBuf.BiometricAuthSetting = Nothing
                        AuthDeviceSettingBuf.CardAuthSetting.CardAuthAttributeSetting.HidIClass = Nothing
                        AuthDeviceSettingBuf.CardAuthSetting.CardAuthAttributeSetting.Ssfc = Nothing
                        AuthDeviceSettingBuf.CardAuthSetting.CardAuthAttributeSetting.MifarePid = Nothing
                        AuthDeviceSettingBuf.CardAuthSetting.CardAuthAttributeSetting.FelicaPrivate = Nothing
                        AuthDeviceSettingBuf.CardAuthSetting.CardAuthAttributeSetting.MiFareE = Nothing
                        AuthDeviceSettingBuf.CardAuthSetting.CardAuthAttributeSetting.HidIClassE = Nothing
                        AuthDeviceSettingBuf.CardAuthSetting.CardAuthAttributeSetting.HidiClassSeos = Nothing

                    ' Keeps only the Ssfc attribute member. Its DiscriminationCodeList is counted
                    ' and rewritten after serialization.
                    Case CAuthDeviceSetting.AuthDataTypeEnum.Ssfc
                        AuthDeviceSettingBuf.BiometricAuthSetting = Nothing
                        AuthDeviceSettingBuf.CardAuthSetting.CardAuthAttributeSetting.HidIClass = Nothing
                        AuthDeviceSettingBuf.CardAuthSetting.CardAuthAttributeSetting.LegicPid = Nothing
                        AuthDeviceSettingBuf.CardAuthSetting.CardAuthAttributeSetting.MifarePid = Nothing
                        AuthDeviceSettingBuf.CardAuthSetting.CardAuthAttributeSetting.FelicaPrivate = Nothing
                        AuthDeviceSettingBuf.CardAuthSetting.CardAuthAttributeSetting.MiFareE = Nothing
                        AuthDeviceSettingBuf.CardAuthSetting.CardAuthAttributeSetting.HidIClassE = Nothing
                        AuthDeviceSettingBuf.CardAuthSetting.CardAuthAttributeSetting.HidiClassSeos = Nothing

                    Case CAuthDeviceSetting.AuthDataTypeEnum.FcfGeneral
                        AuthDeviceSettingBuf.BiometricAuthSetting = Nothing
                        AuthDeviceSettingBuf.CardAuthSetting.CardAuthAttributeSetting = Nothing

                    Case CAuthDeviceSetting.AuthDataTypeEnum.FcfCampus
                        AuthDeviceSettingBuf.BiometricAuthSetting = Nothing
                        AuthDeviceSettingBuf.CardAuthSetting.CardAuthAttributeSetting = Nothing

                    Case CAuthDeviceSetting.AuthDataTypeEnum.FelicaPrivate
                        AuthDeviceSettingBuf.BiometricAuthSetting = Nothing
                        AuthDeviceSettingBuf.CardAuthSetting.CardAuthAttributeSetting = Nothing

                    ' Multiple clears all eight named attribute members, including HidIClass, but
                    ' keeps the CardAuthAttributeSetting object itself.
                    Case CAuthDeviceSetting.AuthDataTypeEnum.Multiple
                        AuthDeviceSettingBuf.BiometricAuthSetting = Nothing
                        AuthDeviceSettingBuf.CardAuthSetting.CardAuthAttributeSetting.MifarePid = Nothing
                        AuthDeviceSettingBuf.CardAuthSetting.CardAuthAttributeSetting.Ssfc = Nothing
                        AuthDeviceSettingBuf.CardAuthSetting.CardAuthAttributeSetting.LegicPid = Nothing
                        AuthDeviceSettingBuf.CardAuthSetting.CardAuthAttributeSetting.FelicaPrivate = Nothing
                        AuthDeviceSettingBuf.CardAuthSetting.CardAuthAttributeSetting.HidIClass = Nothing
                        AuthDeviceSettingBuf.CardAuthSetting.CardAuthAttributeSetting.MiFareE = Nothing
                        AuthDeviceSettingBuf.CardAuthSetting.CardAuthAttributeSetting.HidIClassE = Nothing
                        AuthDeviceSettingBuf.CardAuthSetting.CardAuthAttributeSetting.HidiClassSeos = Nothing

                    Case CAuthDeviceSetting.AuthDataTypeEnum.Android
                        AuthDeviceSettingBuf.BiometricAuthSetting = Nothing
                        AuthDeviceSettingBuf.CardAuthSetting.CardAuthAttributeSetting = Nothing

                    ' Types not listed above are pruned only when the card setting reports an
                    ' extra card type. Otherwise the copy is serialized without any pruning from
                    ' this Select.
                    Case Else
                        If AuthDeviceSettingBuf.CardAuthSetting.IsExtraCardType = True Then
                            AuthDeviceSettingBuf.BiometricAuthSetting = Nothing

                            ' Replaces the card section with a fresh Copy of the argument's card
                            ' section before its CardType is renamed. The comparisons below read
                            ' the argument's unchanged CardType.
                            AuthDeviceSettingBuf.CardAuthSetting = AuthDeviceSetting.CardAuthSetting.Copy

                            ' Equals here is an exact, case-sensitive match. For example,
                            ' "ExtraCardType_121" becomes CardType "HidIClassE", and every
                            ' attribute member except HidIClassE is cleared.
                            If AuthDeviceSetting.CardAuthSetting.CardType.Equals("ExtraCardType_120") Then
                                ''MiFare E
                                AuthDeviceSettingBuf.CardAuthSetting.CardType = "MiFareE"
                                AuthDeviceSettingBuf.CardAuthSetting.CardAuthAttributeSetting.Ssfc = Nothing
                                AuthDeviceSettingBuf.CardAuthSetting.CardAuthAttributeSetting.LegicPid = Nothing
                                AuthDeviceSettingBuf.CardAuthSetting.CardAuthAttributeSetting.MifarePid = Nothing
                                AuthDeviceSettingBuf.CardAuthSetting.CardAuthAttributeSetting.HidIClass = Nothing
                                AuthDeviceSettingBuf.CardAuthSetting.CardAuthAttributeSetting.FelicaPrivate = Nothing
                                AuthDeviceSettingBuf.CardAuthSetting.CardAuthAttributeSetting.HidIClassE = Nothing
                                AuthDeviceSettingBuf.CardAuthSetting.CardAuthAttributeSetting.HidiClassSeos = Nothing
                            ElseIf AuthDeviceSetting.CardAuthSetting.CardType.Equals("ExtraCardType_121") Then
                                ''HID IClass E
                                AuthDeviceSettingBuf.CardAuthSetting.CardType = "HidIClassE"
                                AuthDeviceSettingBuf.CardAuthSetting.CardAuthAttributeSetting.Ssfc = Nothing
                                AuthDeviceSettingBuf.CardAuthSetting.CardAuthAttributeSetting.LegicPid = Nothing
                                AuthDeviceSettingBuf.CardAuthSetting.CardAuthAttributeSetting.MifarePid = Nothing
                                AuthDeviceSettingBuf.CardAuthSetting.CardAuthAttributeSetting.HidIClass = Nothing
                                AuthDeviceSettingBuf.CardAuthSetting.CardAuthAttributeSetting.FelicaPrivate = Nothing
                                AuthDeviceSettingBuf.CardAuthSetting.CardAuthAttributeSetting.MiFareE = Nothing
                                AuthDeviceSettingBuf.CardAuthSetting.CardAuthAttributeSetting.HidiClassSeos = Nothing
                            ElseIf AuthDeviceSetting.CardAuthSetting.CardType.Equals("ExtraCardType_122") Then
                                ''HID IClass Seos
                                AuthDeviceSettingBuf.CardAuthSetting.CardType = "HidIClassSeos"
                                AuthDeviceSettingBuf.CardAuthSetting.CardAuthAttributeSetting.Ssfc = Nothing
                                AuthDeviceSettingBuf.CardAuthSetting.CardAuthAttributeSetting.LegicPid = Nothing
                                AuthDeviceSettingBuf.CardAuthSetting.CardAuthAttributeSetting.MifarePid = Nothing
                                AuthDeviceSettingBuf.CardAuthSetting.CardAuthAttributeSetting.HidIClass = Nothing
                                AuthDeviceSettingBuf.CardAuthSetting.CardAuthAttributeSetting.FelicaPrivate = Nothing
                                AuthDeviceSettingBuf.CardAuthSetting.CardAuthAttributeSetting.MiFareE = Nothing
                                AuthDeviceSettingBuf.CardAuthSetting.CardAuthAttributeSetting.HidIClassE = Nothing
                            Else
                                ' Any other extra card type sends no attribute settings at all.
                                AuthDeviceSettingBuf.CardAuthSetting.CardAuthAttributeSetting = Nothing
                            End If
                        End If
                End Select

                ' Normalisation shared by every non-biometric type. It requires CardAuthSetting to
                ' be present.
                If AuthDeviceSettingBuf.AuthDataType <> CAuthDeviceSetting.AuthDataTypeEnum.Biometric Then

                    ' An empty CardType2 is treated the same as a missing one.
                    If AuthDeviceSettingBuf.CardAuthSetting.CardType2 Is Nothing OrElse AuthDeviceSettingBuf.CardAuthSetting.CardType2.Length = 0 Then
                        AuthDeviceSettingBuf.CardAuthSetting.CardType2 = Nothing
                    End If

                    ' Calling Equals on the literal means a Nothing CardType compares as not equal
                    ' instead of throwing. USB device identification is kept only for
                    ' ExtraCardType_117. The 120–122 types were already renamed above, so they
                    ' never match here.
                    If Not "ExtraCardType_117".Equals(AuthDeviceSettingBuf.CardAuthSetting.CardType) Then
                        AuthDeviceSettingBuf.CardAuthSetting.UsbDeviceIdentification = Nothing
                    End If

                    ' ICC authentication info is sent only when multi-card-type selection is
                    ' enabled.
                    If AuthDeviceSettingBuf.CardAuthSetting.IsMultiCardTypeSelectEnable = False Then
                        AuthDeviceSettingBuf.IccAuthenticatonSetting = Nothing
                    End If

                    If AuthDeviceSettingBuf.CardAuthSetting.IsMultiCardTypeSelectEnable = True Then
                        ''Check ExistCard
                        For Each EnableCardType As CEnableCardType In AuthDeviceSettingBuf.CardAuthSetting.EnableCardTypeList
                            If EnableCardType.CardType.Equals("Felica") = True Then
                                existFelica = True
                            End If
                            If EnableCardType.CardType.Equals("Ssfc") = True Then
                                existSsfc = True
                            End If
                            If EnableCardType.CardType.Equals("FcfGeneral") = True Then
                                existFcfGeneral = True
                            End If
                            If EnableCardType.CardType.Equals("FcfCampus") = True Then
                                existFcfCampus = True
                            End If
                            If EnableCardType.CardType.Equals("FelicaPrivate") = True Then
                                existFelicaPrivate = True
                            End If
                            If EnableCardType.CardType.Equals("Mifare") = True Then
                                existMifare = True
                            End If
                            If EnableCardType.CardType.Equals("MifarePid") = True Then
                                existMifarePid = True
                            End If
                            If EnableCardType.CardType.Equals("Android") = True Then
                                existNfc = True
                            End If
                        Next
                        ''Delete Unused Card
                        If existFelica = False Then
                            AuthDeviceSettingBuf.IccAuthenticatonSetting.FelicaIdmAuthInfo = Nothing
                        End If
                        If existSsfc = False Then
                            AuthDeviceSettingBuf.IccAuthenticatonSetting.SsfcAuthInfo = Nothing
                        End If
                        If existFcfGeneral = False Then
                            AuthDeviceSettingBuf.IccAuthenticatonSetting.FcfAuthInfo = Nothing
                        End If
                        If existFcfCampus = False Then
                            AuthDeviceSettingBuf.IccAuthenticatonSetting.FcfCampusAuthInfo = Nothing
                        End If
                        If existFelicaPrivate = False Then
                            AuthDeviceSettingBuf.IccAuthenticatonSetting.FelicaPrivateAuthInfo = Nothing
                        End If
                        If existMifare = False Then
                            AuthDeviceSettingBuf.IccAuthenticatonSetting.MifareUidAuthInfo = Nothing
                        End If
                        If existMifarePid = False Then
                            AuthDeviceSettingBuf.IccAuthenticatonSetting.MifarePidAuthInfo = Nothing
                        End If
                        If existNfc = False Then
                            AuthDeviceSettingBuf.IccAuthenticatonSetting.NfcAuthInfo = Nothing
                        End If

                    End If

                    ' These values are cleared for every non-biometric type, after the checks
                    ' above that read IsMultiCardTypeSelectEnable. The list entries themselves
                    ' stay, without their ExtraCardTypeName.
                    AuthDeviceSettingBuf.CardAuthSetting.MultiCardTypeSelectEnable = Nothing
                    For Each EnableCardType As CEnableCardType In AuthDeviceSettingBuf.CardAuthSetting.EnableCardTypeList
                        EnableCardType.ExtraCardTypeName = Nothing
                    Next

                End If

                ' The pruned copy is serialized as CAuthDeviceSetting under the caller's
                ' namespace. The text replacements that follow depend on the exact tag spellings
                ' this produces.
                retXml = CXmlSerializeUtility.GetSerializedXml(AuthDeviceSettingBuf, GetType(CAuthDeviceSetting), MessageNamespace)

                ' For SSFC, an ArraySize child holding the code count is added, and the
                ' CDiscriminationCodeinf wrappers are removed so the codes sit directly under the
                ' list. For example, 3 codes give
                ' "<DiscriminationCodeList><ArraySize>3</ArraySize>…".
                If AuthDeviceSettingBuf.AuthDataType = CAuthDeviceSetting.AuthDataTypeEnum.Ssfc Then
                    ' Stays 0 when the attribute setting, its Ssfc member or the code list is
                    ' Nothing.
                    Dim DiscriminationCodeCnt As Integer = 0
                    If AuthDeviceSettingBuf.CardAuthSetting.CardAuthAttributeSetting IsNot Nothing AndAlso AuthDeviceSettingBuf.CardAuthSetting.CardAuthAttributeSetting.Ssfc IsNot Nothing AndAlso AuthDeviceSettingBuf.CardAuthSetting.CardAuthAttributeSetting.Ssfc.DiscriminationCodeList IsNot Nothing Then
                        DiscriminationCodeCnt = AuthDeviceSettingBuf.CardAuthSetting.CardAuthAttributeSetting.Ssfc.DiscriminationCodeList.Count
                    End If
                    Dim SsfcReplaceString As String = "<DiscriminationCodeList><ArraySize>" + CStr(DiscriminationCodeCnt) + "</ArraySize>"
                    ' Only the exact opening tag "<DiscriminationCodeList>" is matched, and every
                    ' occurrence is replaced. A self-closing form would get no ArraySize.
                    retXml = retXml.Replace("<DiscriminationCodeList>", SsfcReplaceString)
                    retXml = retXml.Replace("<CDiscriminationCodeinf>", "")
                    retXml = retXml.Replace("</CDiscriminationCodeinf>", "")
                End If

                ' A plain substring replace over the whole text. It renames opening and closing
                ' tags alike, and also any other occurrence of "EnableCardType2".
                retXml = retXml.Replace("EnableCardType2", "EnableCardType")

                ' Adds the enabled-card count as the list's first child. For example, 2 entries
                ' give "<EnableCardTypeList><ArraySize>2</ArraySize>". It is skipped when the card
                ' section or its list is Nothing, as for Biometric.
                If AuthDeviceSettingBuf.CardAuthSetting Is Nothing = False AndAlso AuthDeviceSettingBuf.CardAuthSetting.EnableCardTypeList Is Nothing = False Then
                    Dim ReplaceString As String = "<EnableCardTypeList><ArraySize>" + CStr(AuthDeviceSettingBuf.CardAuthSetting.EnableCardTypeList.Count) + "</ArraySize>"
                    retXml = retXml.Replace("<EnableCardTypeList>", ReplaceString)
                End If

                ' Removes an empty PinCodeDigit element in both its self-closing and its
                ' open/close form.
                retXml = retXml.Replace("<PinCodeDigit />", "")
                retXml = retXml.Replace("<PinCodeDigit></PinCodeDigit>", "")

                ' Same removal for an empty LoadAuthDeviceName element.
                retXml = retXml.Replace("<LoadAuthDeviceName />", "")
                retXml = retXml.Replace("<LoadAuthDeviceName></LoadAuthDeviceName>", "")

                Return retXml

            Catch ex As Exception

                ' Any exception during pruning, serialization or text editing is reported only as
                ' an empty string. Callers must treat "" as failure.
                Return ""

            Finally

                If StringWriter IsNot Nothing Then
                    StringWriter.Close()
                End If

            End Try
        End Function


        ''' <summary>
        ''' Get TrackSetting Message
        ''' </summary>
        Public Shared Function GetTrackSettingMessage(ByVal TrackSetting As CTrackSetting, ByVal MessageNamespace As String) As String
            Dim retXml As String
            ' Limits and function flags are changed on this copy before serialization.
            Dim TrackSettingBuf As CTrackSetting = TrackSetting.Copy
            Try

                ' A limit value is sent only while its limit is switched on. For example, BwPrint
                ' with IsLimitOn False is sent with Limit set to Nothing, whatever value was
                ' stored.
                If Not TrackSettingBuf.BoxNumberLimit.IsLimitOn Then
                    TrackSettingBuf.BoxNumberLimit.Limit = Nothing
                End If

                If Not TrackSettingBuf.BwPrint.IsLimitOn Then
                    TrackSettingBuf.BwPrint.Limit = Nothing
                End If

                If Not TrackSettingBuf.ColorPrint.IsLimitOn Then
                    TrackSettingBuf.ColorPrint.Limit = Nothing
                End If

                If Not TrackSettingBuf.TotalPrint.IsLimitOn Then
                    TrackSettingBuf.TotalPrint.Limit = Nothing
                End If

                ''V2
                With TrackSettingBuf.FunctionLimit
                    ' Each base Enable flag is overwritten with its "2" counterpart, so the
                    ' serialized flags carry the "2" values rather than whatever the base members
                    ' held.
                    .EnablePrint = .EnablePrint2
                    .EnablePrintSend = .EnablePrintSend2
                    .EnableScan = .EnableScan2
                    .EnableCopy = .EnableCopy2
                    .EnableFaxSend = .EnableFaxSend2
                End With


                ' Unlike the authentication message, this XML is returned exactly as the
                ' serializer produced it.
                retXml = CXmlSerializeUtility.GetSerializedXml(TrackSettingBuf, GetType(CTrackSetting), MessageNamespace)
                Return retXml

            Catch ex As Exception
                ' Failures are reported as an empty string, in the same way as
                ' GetAuthDeviceSettingMessage.
                Return ""
            End Try
        End Function

#End Region

    End Class

End Namespace
