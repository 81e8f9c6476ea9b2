' Builds the outgoing XML fragments for device settings and reads a BoxID back from a response.
' Panel top menu and power messages are assembled tag by tag in a StringBuilder, in a fixed
' element order. Auth user, auth device and track settings take a different path: each calls Copy
' on its argument, clears unwanted members to Nothing on that copy, and serializes it with
' CXmlSerializeUtility.GetSerializedXml. Some of those results are then patched as plain strings.
' Those three serializing functions share one failure signal: any exception yields an empty string
' rather than a thrown error.
#Region "Imports"

Imports System.Xml
Imports System.IO
Imports System.Text
Imports DRADEVIO.bt.psa.v4.Utility

#End Region

Namespace Utility

    Partial Public Class CMessageUtility

#Region "Permanent Setting"

        ''' <summary>
        ''' Writes the item count as ArraySize first, then one PanelTopMenuList block per item in
        ''' enumeration order. Index and SelectFunction are always written, even when empty. Every
        ''' other child is written only when its string has length above zero. For example, an item
        ''' with only CopySetting set gives Index, SelectFunction and Copy, and nothing else. An
        ''' empty list still yields the wrapper with ArraySize 0.
        ''' </summary>
        Public Shared Function GetPermanentSettingPanelTopMenuList(ByVal PanelTopMenuList As DataObjectV69.Device.AdminSetting.Permanent.CPanelTopMenuList, ByVal MessageNamespace As String) As String

            Dim Permanent As New StringBuilder
            Permanent.Append("<PanelTopMenu>")
            ' The count goes through ToSafeHtml like every item value below.
            Permanent.Append(String.Format("<ArraySize>{0}</ArraySize>", ToSafeHtml(PanelTopMenuList.Count.ToString())))

            For Each pl As DataObjectV69.Device.AdminSetting.Permanent.Parameter.CPanelTopMenu In PanelTopMenuList

                Permanent.Append("<PanelTopMenuList>")
                Permanent.Append(String.Format("<Index>{0}</Index>", ToSafeHtml(pl.Index)))
                Permanent.Append(String.Format("<SelectFunction>{0}</SelectFunction>", ToSafeHtml(pl.SelectFunction)))
                ' Length is read directly on each optional property, so these properties must not
                ' be Nothing when this method is called. An empty string simply leaves that
                ' element out.
                If pl.Application.Length > 0 Then
                    Permanent.Append(String.Format("<Application>{0}</Application>", ToSafeHtml(pl.Application)))
                End If
                If pl.CopySetting.Length > 0 Then
                    Permanent.Append(String.Format("<Copy>{0}</Copy>", ToSafeHtml(pl.CopySetting)))
                End If
                If pl.ScanFax.Length > 0 Then
                    Permanent.Append(String.Format("<ScanFax>{0}</ScanFax>", ToSafeHtml(pl.ScanFax)))
                End If
                If pl.SystemBox.Length > 0 Then
                    Permanent.Append(String.Format("<SystemBox>{0}</SystemBox>", ToSafeHtml(pl.SystemBox)))
                End If
                If pl.CopyProgramId.Length > 0 Then
                    Permanent.Append(String.Format("<CopyProgramId>{0}</CopyProgramId>", ToSafeHtml(pl.CopyProgramId)))
                End If
                If pl.CopyProgramIconId.Length > 0 Then
                    Permanent.Append(String.Format("<CopyProgramIconId>{0}</CopyProgramIconId>", ToSafeHtml(pl.CopyProgramIconId)))
                End If
                If pl.ScanFaxProgramId.Length > 0 Then
                    Permanent.Append(String.Format("<ScanFaxProgramId>{0}</ScanFaxProgramId>", ToSafeHtml(pl.ScanFaxProgramId)))
                End If
                If pl.ScanFaxProgramIconId.Length > 0 Then
                    Permanent.Append(String.Format("<ScanFaxProgramIconId>{0}</ScanFaxProgramIconId>", ToSafeHtml(pl.ScanFaxProgramIconId)))
                End If
                If pl.OpenapiAppliName.Length > 0 Then
                    Permanent.Append(String.Format("<OpenapiAppliName>{0}</OpenapiAppliName>", ToSafeHtml(pl.OpenapiAppliName)))
                End If
                If pl.OpenapiAppliListIconId.Length > 0 Then
                    Permanent.Append(String.Format("<OpenapiAppliListIconId>{0}</OpenapiAppliListIconId>", ToSafeHtml(pl.OpenapiAppliListIconId)))
                End If
                If pl.OpenapiAppGroupId.Length > 0 Then
                    Permanent.Append(String.Format("<OpenapiAppGroupId>{0}</OpenapiAppGroupId>", ToSafeHtml(pl.OpenapiAppGroupId)))
                End If

                Permanent.Append("</PanelTopMenuList>")

            Next
            Permanent.Append("</PanelTopMenu>")


            Return Permanent.ToString()

        End Function

        ''' <summary>
        ''' Emits the power settings in a fixed element order. Values are formatted into the tags as
        ''' they are, without the ToSafeHtml pass used for the panel menu.
        ''' </summary>
        Public Shared Function GetPermanentSettingPowerMessage(ByVal Power As DataObjectV69.Device.AdminSetting.Permanent.CPower, ByVal MessageNamespace As String) As String

            Dim Permanent As New StringBuilder
            Permanent.Append("<Power>")
            Permanent.Append(String.Format("<LowPower><Value>{0}</Value></LowPower>", Power.LowPower.Value))

            Permanent.Append("<SleepMode>")
            ' Only this Enable value is lower-cased; for example "True" is written as "true".
            ' AutoPowerOff.Enable below is written unchanged.
            Permanent.Append(String.Format("<Enable>{0}</Enable>", Power.SleepMode.Enable.ToLower()))
            Permanent.Append(String.Format("<Value>{0}</Value>", Power.SleepMode.Value))
            Permanent.Append("</SleepMode>")

            Permanent.Append("<DeepSleep>")
            Permanent.Append(String.Format("<ExtendedEnable>{0}</ExtendedEnable>", Power.DeepSleep.ExtendedEnable))
            Permanent.Append("</DeepSleep>")

            Permanent.Append(String.Format("<SavePowerKey>{0}</SavePowerKey>", Power.SavePowerKey))

            Permanent.Append("<AutoPowerOff>")
            Permanent.Append(String.Format("<Enable>{0}</Enable>", Power.AutoPowerOff.Enable))
            Permanent.Append("<Time>")
            ' Hour and Minute are written as separate child elements of Time, inside AutoPowerOff.
            Permanent.Append(String.Format("<Hour>{0}</Hour>", Power.AutoPowerOff.Time.Hour))
            Permanent.Append(String.Format("<Minute>{0}</Minute>", Power.AutoPowerOff.Time.Minute))
            Permanent.Append("</Time>")
            Permanent.Append("</AutoPowerOff>")

            Permanent.Append(String.Format("<FaxScanPowerSave>{0}</FaxScanPowerSave>", Power.FaxScanPowerSave))
            ' ElectrostaticSensor is optional: both Nothing and "" leave the element out entirely.
            If Not String.IsNullOrEmpty(Power.ElectrostaticSensor) Then
                Permanent.Append(String.Format("<ElectrostaticSensor>{0}</ElectrostaticSensor>", Power.ElectrostaticSensor))
            End If

            Permanent.Append("</Power>")


            Return Permanent.ToString()

        End Function

#End Region

        '2012.07.10 ---------------------------------------------------------------START
        ''' <summary>
        ''' RESTfaultTempZero
        ''' CAuthUserSetting オブジェクトを送信電文形式の文字列に変換する
        ''' </summary>
        ''' <param name="AuthUserSetting"></param>
        ''' <param name="MessageNamespace"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetAuthUserSettingMessage(ByVal AuthUserSetting As DataObjectV69.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                         ByVal MessageNamespace As String _
                                                         , ByVal HasTrack As Boolean _
                                                         , ByVal IsDelPassword As Boolean _
                                                         ) As String

            ' All the edits below act on the result of Copy, not on the argument itself.
            Dim oUserAuth As DataObjectV69.Device.UserAuth.Parameter.CAuthUserSetting = AuthUserSetting.Copy

            Dim msg As String
            Try
                ' Equals is called on UserType itself, so a Nothing UserType throws here. The
                ' Catch then turns that into an empty return value. For Public users the track
                ' fields are cleared and OverWritePassword is forced to "false".
                If oUserAuth.UserType.Equals("Public") Then
                    oUserAuth.OverWritePassword = "false"
                    oUserAuth.TrackID = Nothing
                    oUserAuth.TrackName = Nothing
                Else
                    If oUserAuth.TrackID = "" Then
                        oUserAuth.TrackID = Nothing
                    End If
                    ' After this block, TrackID is Nothing for every user type. TrackName survives
                    ' only for non-Public users.
                    oUserAuth.TrackID = Nothing
                End If

                ' When the caller has no track, both track fields are cleared, whatever the user
                ' type.
                If HasTrack = False Then
                    oUserAuth.TrackID = Nothing
                    oUserAuth.TrackName = Nothing
                End If

                ' An empty password is cleared only when IsDelPassword is True. Otherwise the
                ' empty string stays on the object that gets serialized.
                If oUserAuth.Password = "" Then
                    If IsDelPassword Then
                        oUserAuth.Password = Nothing
                    End If
                End If

                ' Each quota keeps its Limit only when IsLimitOn is True. Otherwise Limit is
                ' cleared before serialization.
                If oUserAuth.BoxNumberLimit.IsLimitOn = False Then
                    oUserAuth.BoxNumberLimit.Limit = Nothing
                End If

                If oUserAuth.BwPrint.IsLimitOn = False Then
                    oUserAuth.BwPrint.Limit = Nothing
                End If

                If oUserAuth.ColorPrint.IsLimitOn = False Then
                    oUserAuth.ColorPrint.Limit = Nothing
                End If

                If oUserAuth.TotalPrint.IsLimitOn = False Then
                    oUserAuth.TotalPrint.Limit = Nothing
                End If

                ' This form of the comparison tolerates a Nothing UserType. Public users lose
                ' IconID and AuthNo, and all other users lose EnablePrintColorJobLimit.
                If "Public".Equals(oUserAuth.UserType) Then
                    oUserAuth.IconID = Nothing
                    oUserAuth.AuthNo = Nothing
                Else
                    oUserAuth.FunctionLimit.EnablePrintColorJobLimit = Nothing
                End If

                ' An empty IconID is normalized to Nothing, the same as an IconID that was never
                ' set.
                If oUserAuth.IconID IsNot Nothing AndAlso oUserAuth.IconID.Length = 0 Then
                    oUserAuth.IconID = Nothing
                End If

                ' Card and biometric auth data are cleared on every call, whatever the user type.
                If oUserAuth.CardAuthData IsNot Nothing Then
                    oUserAuth.CardAuthData = Nothing
                End If

                If oUserAuth.BiometricAuthData IsNot Nothing Then
                    oUserAuth.BiometricAuthData = Nothing
                End If

                msg = CXmlSerializeUtility.GetSerializedXml(oUserAuth, GetType(DataObjectV69.Device.UserAuth.Parameter.CAuthUserSetting), MessageNamespace)

                '--2017.01.10 Start
                ' WK-4015 - Post Maintenance Release
                ' 108926 - Unable to register a Group ID
                '<ReferLicenceGroup>　タグの前に　<ArraySize>　タグを挿入
                Dim iPos As Integer = msg.IndexOf("<ReferLicenceGroup>")
                If iPos > 0 Then
                    msg = msg.Insert(iPos, String.Format("<ArraySize>{0}</ArraySize>", oUserAuth.ReferLicence.ReferGroupSetting.ReferGroupList.Count))
                End If
                ' Rewrites a self-closing TrackName as an explicit start/end pair. Only the exact
                ' spelling "<TrackName />" is matched.
                msg = msg.Replace("<TrackName />", "<TrackName></TrackName>") 'DEPEND-2191
                '--2017.01.10 End '108926

                Return msg

            Catch ex As Exception
                ' An empty string is the only failure signal; the exception itself is discarded.
                Return ""
            End Try

        End Function
        ''' <summary>
        ''' RESTfaultTempZero
        ''' CAuthDeviceSetting オブジェクトを送信電文形式の文字列に変換する
        ''' </summary>
        ''' <param name="AuthDeviceSetting"></param>
        ''' <param name="MessageNamespace"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetAuthDeviceSettingMessage(ByVal AuthDeviceSetting As DataObjectV69.Device.AdminSetting.Permanent.CAuthDeviceSetting, _
                                                           ByVal MessageNamespace As String) As String

            Dim writer As New StringWriter
            ' One flag per card type checked in the EnableCardTypeList loop below. A flag becomes
            ' True when that type is listed. Every flag starts False, so an unlisted type leads to
            ' its auth-info block being cleared.
            Dim skip As Boolean
            Dim skip2 As Boolean
            Dim skip3 As Boolean
            Dim skip4 As Boolean
            Dim skip5 As Boolean
            Dim skip6 As Boolean
            Dim skip7 As Boolean
            Dim skip8 As Boolean

            Dim oAuthDeviceSetting As DataObjectV69.Device.AdminSetting.Permanent.CAuthDeviceSetting = AuthDeviceSetting.Copy
            '■VDevel-319:Composite authentication problem DEPEND-2187 2016/06/03 ADD START
            skip = False
            skip2 = False
            skip3 = False
            skip4 = False
            skip5 = False
            skip6 = False
            skip7 = False
            skip8 = False
            '■VDevel-319:Composite authentication problem DEPEND-2187 2016/06/03 ADD END

            Try

                'Remove unnecessary elements from each card type to build xml data
                Select Case oAuthDeviceSetting.AuthDataType
                    Case DataObjectV69.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.None 'NotSetting
                        oAuthDeviceSetting.CardAuthSetting = Nothing

                    Case DataObjectV69.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Biometric 'Biometric
                        oAuthDeviceSetting.BiometricAuthSetting = Nothing

                    Case DataObjectV69.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Felica 'ICCard
                        oAuthDeviceSetting.BiometricAuthSetting = Nothing

                    Case DataObjectV69.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Multiple 'Biometric or card
                        oAuthDeviceSetting.BiometricAuthSetting = Nothing

                    Case DataObjectV69.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Mifare 'Dc login
                        oAuthDeviceSetting.BiometricAuthSetting = Nothing

                    Case DataObjectV69.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.None 'Local Auth
                        oAuthDeviceSetting.BiometricAuthSetting = Nothing
                        oAuthDeviceSetting.CardAuthSetting = Nothing

                    ' For these touch-card types, the biometric setting and the card attribute
                    ' setting are both cleared. The rest of CardAuthSetting is kept.
                    Case DataObjectV69.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.TouchCardCac, DataObjectV69.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.TouchCardPiv 'Dc login with PIN, Dc login with PIN card
                        oAuthDeviceSetting.BiometricAuthSetting = Nothing
                        oAuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting = Nothing

                    Case DataObjectV69.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Hid 'Proximity Auth
                        oAuthDeviceSetting.BiometricAuthSetting = Nothing

                    Case DataObjectV69.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HidIClass 'MDS Auth
                        oAuthDeviceSetting.BiometricAuthSetting = Nothing

                    Case DataObjectV69.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.SSFC 'SSFC
                        oAuthDeviceSetting.BiometricAuthSetting = Nothing

                    Case DataObjectV69.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Android 'Bluetooth Auth
                        oAuthDeviceSetting.BiometricAuthSetting = Nothing

                    Case DataObjectV69.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FelicaPrivate 'NFC Auth
                        oAuthDeviceSetting.BiometricAuthSetting = Nothing

                    Case DataObjectV69.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.TouchCardPiv
                        oAuthDeviceSetting.BiometricAuthSetting = Nothing
                        oAuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting = Nothing

                    Case DataObjectV69.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.MifarePid
                        oAuthDeviceSetting.BiometricAuthSetting = Nothing

                    Case DataObjectV69.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.ExtraCardType
                        oAuthDeviceSetting.BiometricAuthSetting = Nothing
                    ' Handles types not listed above. Only extra card types are changed here; any
                    ' other value leaves the copy as it is.
                    Case Else

                        'Remove unnecessary elements from extra card type
                        If oAuthDeviceSetting.CardAuthSetting.IsExtraCardType Then
                            oAuthDeviceSetting.BiometricAuthSetting = Nothing
                            ' CardAuthSetting is replaced by a fresh Copy taken from the argument
                            ' before its nested attributes are edited.
                            oAuthDeviceSetting.CardAuthSetting = AuthDeviceSetting.CardAuthSetting.Copy

                            ' Each of the three numbered extra types is renamed to a concrete
                            ' CardType. All attribute branches except the matching one are then
                            ' cleared. For example, ExtraCardType_121 becomes "HidIClassE", and
                            ' only its HidIClassE attributes survive.
                            If AuthDeviceSetting.CardAuthSetting.CardType.Equals("ExtraCardType_120") Then

                                oAuthDeviceSetting.CardAuthSetting.CardType = "MiFareE"
                                oAuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting.Ssfc = Nothing
                                oAuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting.LegicPid = Nothing
                                oAuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting.MifarePid = Nothing
                                oAuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting.HidIClass = Nothing
                                oAuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting.FelicaPrivate = Nothing
                                oAuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting.HidIClassE = Nothing
                                oAuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting.HidiClassSeos = Nothing

                            ElseIf AuthDeviceSetting.CardAuthSetting.CardType.Equals("ExtraCardType_121") Then

                                oAuthDeviceSetting.CardAuthSetting.CardType = "HidIClassE"
                                oAuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting.Ssfc = Nothing
                                oAuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting.LegicPid = Nothing
                                oAuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting.MifarePid = Nothing
                                oAuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting.HidIClass = Nothing
                                oAuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting.FelicaPrivate = Nothing
                                oAuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting.MiFareE = Nothing
                                oAuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting.HidiClassSeos = Nothing

                            ElseIf AuthDeviceSetting.CardAuthSetting.CardType.Equals("ExtraCardType_122") Then

                                oAuthDeviceSetting.CardAuthSetting.CardType = "HidIClassSeos"
                                oAuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting.Ssfc = Nothing
                                oAuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting.LegicPid = Nothing
                                oAuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting.MifarePid = Nothing
                                oAuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting.HidIClass = Nothing
                                oAuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting.FelicaPrivate = Nothing
                                oAuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting.MiFareE = Nothing
                                oAuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting.HidIClassE = Nothing
                            Else
                                ' Any other extra card type drops the whole attribute setting.
                                oAuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting = Nothing
                            End If
                        End If
                End Select


                'Remove default value elements
                If oAuthDeviceSetting.AuthDataType <> DataObjectV69.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.None Then
                    If oAuthDeviceSetting.CardAuthSetting.CardType2 Is Nothing OrElse oAuthDeviceSetting.CardAuthSetting.CardType2.Length = 0 Then
                        oAuthDeviceSetting.CardAuthSetting.CardType2 = Nothing
                    End If
                End If

                ' UsbDeviceIdentification is kept only when CardType is exactly
                ' "ExtraCardType_117".
                If Not "ExtraCardType_117".Equals(oAuthDeviceSetting.CardAuthSetting.CardType) Then
                    oAuthDeviceSetting.CardAuthSetting.UsbDeviceIdentification = Nothing
                End If

                ' With multi-card selection off, the whole IC card authentication block is
                ' cleared.
                If oAuthDeviceSetting.CardAuthSetting.IsMultiCardTypeSelectEnable = False Then
                    oAuthDeviceSetting.IccAuthenticatonSetting = Nothing
                End If

                If oAuthDeviceSetting.CardAuthSetting.IsMultiCardTypeSelectEnable = True Then
                    ' Marks each card type found in EnableCardTypeList. Matching uses exact,
                    ' case-sensitive String.Equals.
                    For Each card As DataObjectV69.Device.AdminSetting.Permanent.Parameter.CEnableCardType In oAuthDeviceSetting.CardAuthSetting.EnableCardTypeList
                        If card.CardType.Equals("Felica") Then
                            skip = True
                        End If
                        If card.CardType.Equals("Ssfc") Then
                            skip2 = True
                        End If
                        If card.CardType.Equals("FcfGeneral") Then
                            skip3 = True
                        End If
                        If card.CardType.Equals("FcfCampus") Then
                            skip4 = True
                        End If
                        If card.CardType.Equals("FelicaPrivate") Then
                            skip5 = True
                        End If
                        If card.CardType.Equals("Mifare") Then
                            skip6 = True
                        End If
                        If card.CardType.Equals("MifarePid") Then
                            skip7 = True
                        End If
                        If card.CardType.Equals("Android") Then
                            skip8 = True
                        End If
                    Next
                    ' Any auth-info block whose card type was not listed is cleared. For example,
                    ' a list of {Felica, Mifare} keeps FelicaIdmAuthInfo and MifareUidAuthInfo and
                    ' clears the other six.
                    If skip = False Then
                        oAuthDeviceSetting.IccAuthenticatonSetting.FelicaIdmAuthInfo = Nothing
                    End If
                    If skip2 = False Then
                        oAuthDeviceSetting.IccAuthenticatonSetting.SsfcAuthInfo = Nothing
                    End If
                    If skip3 = False Then
                        oAuthDeviceSetting.IccAuthenticatonSetting.FcfAuthInfo = Nothing
                    End If
                    If skip4 = False Then
                        oAuthDeviceSetting.IccAuthenticatonSetting.FcfCampusAuthInfo = Nothing
                    End If
                    If skip5 = False Then
                        oAuthDeviceSetting.IccAuthenticatonSetting.FelicaPrivateAuthInfo = Nothing
                    End If
                    If skip6 = False Then
                        oAuthDeviceSetting.IccAuthenticatonSetting.MifareUidAuthInfo = Nothing
                    End If
                    If skip7 = False Then
                        oAuthDeviceSetting.IccAuthenticatonSetting.MifarePidAuthInfo = Nothing
                    End If

                    If skip8 = False Then
                        oAuthDeviceSetting.IccAuthenticatonSetting.NfcAuthInfo = Nothing
                    End If
                End If
                ''<<GUI>> Note: multi_card_type_select_enable is not supported by current model, so absent in send command
                '2012.02.16 ADD START
                oAuthDeviceSetting.CardAuthSetting.MultiCardTypeSelectEnable = Nothing
                '2012.02.16 ADD END
                Dim msg As String = CXmlSerializeUtility.GetSerializedXml(oAuthDeviceSetting, GetType(DataObjectV69.Device.AdminSetting.Permanent.CAuthDeviceSetting), MessageNamespace)


                ' For SSFC the serialized text is patched after serialization. The string edits
                ' assume the element names produced by the serializer.
                If oAuthDeviceSetting.AuthDataType = DataObjectV69.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.SSFC Then   '2013.01.11

                    Dim iCnt As Integer = 0
                    ' The count stays 0 if any link in this chain is Nothing.
                    If Not oAuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting Is Nothing AndAlso _
                       Not oAuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting.Ssfc Is Nothing AndAlso _
                       Not oAuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting.Ssfc.DiscriminationCodeList Is Nothing Then
                        iCnt = oAuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting.Ssfc.DiscriminationCodeList.Count
                    End If

                    '2013.01.11 ADD START
                    Dim strArraySize As String = "<DiscriminationCodeList>" & "<ArraySize>" & iCnt & "</ArraySize>"
                    msg = msg.Replace("<DiscriminationCodeList>", strArraySize)
                    ' Stripping the per-item wrapper tags leaves each code's child elements
                    ' directly inside the list.
                    msg = msg.Replace("<CDiscriminationCodeinf>", "")
                    msg = msg.Replace("</CDiscriminationCodeinf>", "")
                End If

                Return msg

            Catch ex As Exception
                ' An empty string is the only failure signal; the exception itself is discarded.
                Return ""
            Finally
                If writer IsNot Nothing Then
                    writer.Close()
                End If
            End Try
        End Function
        '2012.07.10 ---------------------------------------------------------------END

        Public Shared Function GetTrackSettingMessage(ByVal TrackSetting As DataObjectV69.Device.UserAuth.Parameter.CTrackSetting _
                                                      , ByVal MessageNamespace As String) As String
            ' Serializes a track setting the same way as the user setting: edit the result of
            ' Copy, then serialize it, with an empty string on failure.
            Dim oTrack As DataObjectV69.Device.UserAuth.Parameter.CTrackSetting = TrackSetting.Copy
            Dim msg As String

            Try

                'Set default value
                If oTrack.BoxNumberLimit.IsLimitOn = False Then
                    oTrack.BoxNumberLimit.Limit = Nothing
                End If

                If oTrack.BwPrint.IsLimitOn = False Then
                    oTrack.BwPrint.Limit = Nothing
                End If

                If oTrack.ColorPrint.IsLimitOn = False Then
                    oTrack.ColorPrint.Limit = Nothing
                End If

                If oTrack.TotalPrint.IsLimitOn = False Then
                    oTrack.TotalPrint.Limit = Nothing
                End If

                With oTrack.FunctionLimit

                    ' Copies each "2" function flag into its primary counterpart. This must happen
                    ' before serialization, because the primary fields are the ones written out
                    ' with these values.
                    .EnablePrint = .EnablePrint2

                    .EnablePrintSend = .EnablePrintSend2
                    .EnableScan = .EnableScan2
                    .EnableCopy = .EnableCopy2
                    .EnableFaxSend = .EnableFaxSend2

                End With

                msg = CXmlSerializeUtility.GetSerializedXml(oTrack, GetType(DataObjectV69.Device.UserAuth.Parameter.CTrackSetting), MessageNamespace)


                Return msg

            Catch ex As Exception
                Return ""
            End Try

        End Function


        ''' <summary>
        ''' Export Streamの応答電文の文字列からBoxIDを取得する
        ''' </summary>
        ''' <param name="xmlMessage">応答電文(string)</param>
        ''' <param name="MessageNamespace">XML名前空間</param>
        ''' <returns>Box ID</returns>
        ''' <remarks></remarks>
        Public Shared Function ExtractBoxID(ByVal xmlMessage As String, ByVal MessageNamespace As String) As String

            ''応答電文をXmlDocumentオブジェクトに変換（Load）
            Dim msg As New Xml.XmlDocument
            ' With no resolver set, loading does not fetch external DTDs or entities.
            msg.XmlResolver = Nothing
            ' LoadXml sits outside the Try, so malformed XML throws to the caller instead of
            ' returning "".
            msg.LoadXml(xmlMessage)
            Dim ns As New Xml.XmlNamespaceManager(msg.NameTable)
            ns.AddNamespace("m", MessageNamespace)

            ''BoxIDを取得
            Dim node As Xml.XmlNode
            Try
                ' Selects the text node of the first BoxID element anywhere in the document. An
                ' empty element such as <BoxID/> has no text node, so it yields "".
                node = msg.SelectSingleNode("//BoxID/text()")
            Catch ex As Exception
                node = Nothing
            End Try

            If node Is Nothing Then
                Return ""
            Else
                Return node.Value
            End If

        End Function

    End Class
End Namespace
