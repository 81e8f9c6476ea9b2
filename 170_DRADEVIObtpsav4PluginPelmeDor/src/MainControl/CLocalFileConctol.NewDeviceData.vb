' Builds one new device object for a local file by asking the user through a chain of modal
' dialogs, then filling a large fixed template of defaults, and returns it. The first setup form
' picks an authentication method and a network fax type. That method decides whether a second
' input step runs: a Mifare PID form, a Legic PID form, an HID iClass form, or a file dialog
' followed by a key form that yields a config string. After the dialogs close, fixed values and
' pre-numbered list entries are written across address, authentication, scan, fax, power, network,
' IPsec and licence settings. Last, the chosen method is mapped onto device auth method, card type
' and loading-option flags, the fax choice is applied, and the object is returned. The steps must
' stay in this order, because the dialog results feed the mapping and the card-type flags are set,
' reset and then selectively re-enabled.
Imports System.Windows.Forms

Namespace MainControl

    Partial Public Class CLocalFileConctol

#Region "Constructor and Destructor"
        ''' <summary>
        ''' Create New Default Device
        ''' </summary>
        Private Shared Function createNewDeviceData(ByVal _DeviceManagementInfo As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, ByVal _HelpFolderPath As String) As DataObjectV62.CDevice

            ' Every value in this method is written into this one CDevice instance, which is what
            ' the function returns. The method is Shared and reads no fields of the class, so its
            ' only inputs are the two arguments and what the user enters in the dialogs.
            Dim deviceInfo As New DataObjectV62.CDevice()

            ' Generate GUI class
            Dim FormSetup = New GUI.Main.FLocalFileSettingMs2(_HelpFolderPath)

            ' AuthSetting is filled from the first dialog. It decides which optional second dialog
            ' runs, which TrackType is written and which branch of the large auth-device Select
            ' Case runs near the end.
            Dim AuthSetting As GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType

            Dim SecurityLevelSetting As GUI.Main.FLocalFileSettingMs2.SecurityLevelType

            ' SipFaxType is read from the same first dialog but used only in the final Select
            ' Case. There it decides IsSupportSipAdapter and the network fax TypeInfo text.
            Dim SipFaxType As GUI.Main.FLocalFileSettingMs2.SipFaxType


            ' ShowDialog blocks until the user closes the form. Its DialogResult is not tested, so
            ' the three selections are read whatever way the form was closed, including a cancel.
            With FormSetup
                'Control flow after setup form need.
                .ShowDialog()

                'Receive setup information from setup form.
                AuthSetting = .SelectDeviceAuthMethodType
                SecurityLevelSetting = .SelectSecurityLevelType
                ' All selections are copied into locals before the form is disposed, so nothing
                ' later in the method touches the form object.
                SipFaxType = .SelectSipFaxType

            End With
            ' Dispose runs after the With block has finished reading the form's properties. Moving
            ' it earlier would leave the reads working on a disposed form.
            FormSetup.Dispose()

            ' All twelve EnableCardType flags are set to True here. The "describe admin setting
            ' for GUI" block further down resets ten of them to False, and the AuthDataType Select
            ' Case then turns back on only the ones that match the chosen card kind.
            deviceInfo.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.EnableCardType.EnableFelica = True
            deviceInfo.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.EnableCardType.EnableMifare = True
            deviceInfo.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.EnableCardType.EnableHid = True
            deviceInfo.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.EnableCardType.EnableFcfCampus = True
            deviceInfo.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.EnableCardType.EnableFcfGeneral = True
            deviceInfo.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.EnableCardType.EnableSsfc = True
            deviceInfo.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.EnableCardType.EnableLegicPid = True
            deviceInfo.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.EnableCardType.EnableMifarePid = True
            deviceInfo.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.EnableCardType.EnableHidiClass = True
            deviceInfo.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.EnableCardType.EnableFelicaPrivate = True
            ' EnableMultiple and EnableAndroid are not among the flags reset further down, and no
            ' later branch writes them. These two therefore stay True in the returned object for
            ' every authentication choice.
            deviceInfo.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.EnableCardType.EnableMultiple = True
            deviceInfo.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.EnableCardType.EnableAndroid = True

            ' These locals carry the second-dialog results into the auth-device Select Case. Each
            ' keeps its initial value unless the dialog that sets it actually runs.
            Dim strMifareKey1 As String = ""
            Dim strMifareKey2 As String = ""
            ' KeyNo "1" and BlockNo "0" are overwritten by the Mifare PID form when it runs. The
            ' MifarePid branch of the later Select Case is the only place that reads these two
            ' locals, and that branch runs only for the same AuthSetting that opens that form.
            Dim strKeyNo As String = "1"
            Dim strBlockNo As String = "0"
            ' IdStamp and PidLength are read only by the LegicPid branch later, and IdLength only
            ' by the HIDiClass branch. For any other choice their empty starting values are never
            ' stored.
            Dim strIdStamp As String = ""
            Dim strPidLength As String = ""
            Dim strIdLength As String = ""
            ' strConfigFile stays empty unless both the file dialog and the key form return OK. An
            ' exception caught in the key-form step also leaves it empty.
            Dim strConfigFile As String = ""


            ' A single CEnableCardType instance is created up front. A Select Case runs at most
            ' one branch, so this object is added to EnableCardTypeList at most once. NoSetting,
            ' both biometric choices and CardAuth never add it.
            Dim enablecardtype As New DataObjectV62.Device.AdminSetting.Permanent.Parameter.CEnableCardType()

            'card type mifare_pid
            If (AuthSetting = GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeMifarePid) Then
                'Create Form
                Dim PIDInfoForm = New GUI.Main.FLocalFileSettingMifarePID(_HelpFolderPath)
                ' The Mifare PID form opens only when the chosen method is CardTypeMifarePid. The
                ' four values it returns are written later to the MifarePid attribute setting of
                ' CardAuthSetting.
                With PIDInfoForm
                    'Control flow after setup form need.
                    .ShowDialog()

                    'Receive setup information from setup form.
                    strMifareKey1 = .MifareKey1
                    strMifareKey2 = .MifareKey2
                    strKeyNo = .KeyNo
                    ' As with the setup form, the DialogResult is ignored, so these four values
                    ' are taken even when the user cancels the PID form.
                    strBlockNo = .BlockNo

                End With
                ' The form is disposed only after all four properties have been copied into
                ' locals.
                PIDInfoForm.Dispose()

            End If
            'card type legic_pid
            If (AuthSetting = GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeLegicPid) Then
                'Create Form
                Dim PIDInfoForm = New GUI.Main.FLocalFileSettingLegicPID(_HelpFolderPath)
                ' The Legic PID form runs only for CardTypeLegicPid. Its IdStamp and PidLength end
                ' up in the LegicPid attribute setting.
                With PIDInfoForm
                    'Control flow after setup form need.
                    .ShowDialog()

                    'Receive setup information from setup form.
                    strIdStamp = .IdStamp
                    ' PidLength is kept as a string exactly as the form returns it. No conversion
                    ' or range check happens in this method.
                    strPidLength = .PidLength

                End With
                ' Disposal follows the reads, the same order used for the other forms.
                PIDInfoForm.Dispose()

            End If

            'Card Type = HID iClass
            If (AuthSetting = GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeHIDiClass) Then
                'Create Form
                Dim HIDiClassInfoForm = New GUI.Main.FLocalFileSettingHidIClass(_HelpFolderPath)
                ' The HID iClass form runs only for CardTypeHIDiClass. Only IdLength is taken from
                ' it, and that value goes to the HidIClass attribute setting.
                With HIDiClassInfoForm
                    'Control flow after setup form need.
                    .ShowDialog()

                    'Receive setup information from setup form.
                    strIdLength = .IdLength

                End With
                ' The HID iClass form is released here, after IdLength has been read.
                HIDiClassInfoForm.Dispose()

            End If

            'Select CardTypeFelicaPrivate or CardTypeExtraCardType_XXX
            If (AuthSetting = GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeFelicaPrivate) _
                OrElse (AuthSetting = GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_100) _
                OrElse (AuthSetting = GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_101) _
                OrElse (AuthSetting = GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_102) _
                OrElse (AuthSetting = GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_103) _
                OrElse (AuthSetting = GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_104) _
                OrElse (AuthSetting = GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_105) _
                OrElse (AuthSetting = GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_106) _
                OrElse (AuthSetting = GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_107) _
                OrElse (AuthSetting = GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_108) _
                OrElse (AuthSetting = GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_109) _
                OrElse (AuthSetting = GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_110) _
                OrElse (AuthSetting = GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_111) _
                OrElse (AuthSetting = GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_112) _
                OrElse (AuthSetting = GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_113) _
                OrElse (AuthSetting = GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_114) _
                OrElse (AuthSetting = GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_115) _
                OrElse (AuthSetting = GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_116) _
                OrElse (AuthSetting = GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_117) _
                OrElse (AuthSetting = GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_118) _
                OrElse (AuthSetting = GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_119) _
                OrElse (AuthSetting = GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_120) _
                OrElse (AuthSetting = GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_121) _
                OrElse (AuthSetting = GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_122) _
                OrElse (AuthSetting = GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_123) _
                OrElse (AuthSetting = GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_124) _
                OrElse (AuthSetting = GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_125) _
                OrElse (AuthSetting = GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_126) _
                OrElse (AuthSetting = GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_127) _
                OrElse (AuthSetting = GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_128) _
                OrElse (AuthSetting = GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_129) _
                OrElse (AuthSetting = GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_130) _
                OrElse (AuthSetting = GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_131) _
                OrElse (AuthSetting = GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_132) _
                OrElse (AuthSetting = GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_133) _
                OrElse (AuthSetting = GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_134) _
                OrElse (AuthSetting = GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_135) _
                OrElse (AuthSetting = GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_136) _
                OrElse (AuthSetting = GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_137) _
                OrElse (AuthSetting = GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_138) _
                OrElse (AuthSetting = GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_139) _
                OrElse (AuthSetting = GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_140) _
                OrElse (AuthSetting = GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_141) _
                OrElse (AuthSetting = GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_142) _
                OrElse (AuthSetting = GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_143) _
                OrElse (AuthSetting = GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_144) _
                OrElse (AuthSetting = GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_145) _
                OrElse (AuthSetting = GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_146) _
                OrElse (AuthSetting = GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_147) _
                OrElse (AuthSetting = GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_148) _
                OrElse (AuthSetting = GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_149) _
                OrElse (AuthSetting = GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_150) _
                OrElse (AuthSetting = GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_151) _
                OrElse (AuthSetting = GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_152) _
                OrElse (AuthSetting = GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_153) _
                OrElse (AuthSetting = GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_154) _
                OrElse (AuthSetting = GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_155) _
                OrElse (AuthSetting = GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_156) _
                OrElse (AuthSetting = GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_157) _
                OrElse (AuthSetting = GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_158) _
                OrElse (AuthSetting = GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_159) _
                OrElse (AuthSetting = GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_160) _
                OrElse (AuthSetting = GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_161) _
                OrElse (AuthSetting = GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_162) _
                OrElse (AuthSetting = GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_163) _
                OrElse (AuthSetting = GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_164) _
                OrElse (AuthSetting = GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_165) _
                OrElse (AuthSetting = GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_166) _
                OrElse (AuthSetting = GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_167) _
                OrElse (AuthSetting = GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_168) _
                OrElse (AuthSetting = GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_169) _
                OrElse (AuthSetting = GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_170) _
                OrElse (AuthSetting = GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_171) _
                OrElse (AuthSetting = GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_172) _
                OrElse (AuthSetting = GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_173) _
                OrElse (AuthSetting = GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_174) _
                OrElse (AuthSetting = GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_175) _
                OrElse (AuthSetting = GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_176) _
                OrElse (AuthSetting = GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_177) _
                OrElse (AuthSetting = GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_178) _
                OrElse (AuthSetting = GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_179) _
                OrElse (AuthSetting = GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_180) _
                OrElse (AuthSetting = GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_181) _
                OrElse (AuthSetting = GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_182) _
                OrElse (AuthSetting = GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_183) _
                OrElse (AuthSetting = GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_184) _
                OrElse (AuthSetting = GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_185) _
                OrElse (AuthSetting = GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_186) _
                OrElse (AuthSetting = GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_187) _
                OrElse (AuthSetting = GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_188) _
                OrElse (AuthSetting = GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_189) _
                OrElse (AuthSetting = GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_190) _
                OrElse (AuthSetting = GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_191) _
                OrElse (AuthSetting = GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_192) _
                OrElse (AuthSetting = GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_193) _
                OrElse (AuthSetting = GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_194) _
                OrElse (AuthSetting = GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_195) _
                OrElse (AuthSetting = GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_196) _
                OrElse (AuthSetting = GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_197) _
                OrElse (AuthSetting = GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_198) _
                OrElse (AuthSetting = GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_199) _
                OrElse (AuthSetting = GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_200) _
                OrElse (AuthSetting = GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_201) _
                OrElse (AuthSetting = GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_202) _
                OrElse (AuthSetting = GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_203) _
                OrElse (AuthSetting = GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_204) _
                OrElse (AuthSetting = GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_205) _
                OrElse (AuthSetting = GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_206) _
                OrElse (AuthSetting = GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_207) _
                OrElse (AuthSetting = GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_208) _
                OrElse (AuthSetting = GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_209) _
                OrElse (AuthSetting = GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_210) _
                OrElse (AuthSetting = GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_211) _
                OrElse (AuthSetting = GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_212) _
                OrElse (AuthSetting = GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_213) _
                OrElse (AuthSetting = GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_214) _
                OrElse (AuthSetting = GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_215) _
                OrElse (AuthSetting = GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_216) _
                OrElse (AuthSetting = GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_217) _
                OrElse (AuthSetting = GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_218) _
                OrElse (AuthSetting = GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_219) _
                OrElse (AuthSetting = GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_220) _
                OrElse (AuthSetting = GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_221) _
                OrElse (AuthSetting = GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_222) _
                OrElse (AuthSetting = GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_223) _
                OrElse (AuthSetting = GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_224) _
                OrElse (AuthSetting = GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_225) _
                OrElse (AuthSetting = GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_226) _
                OrElse (AuthSetting = GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_227) _
                OrElse (AuthSetting = GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_228) _
                OrElse (AuthSetting = GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_229) _
                OrElse (AuthSetting = GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_230) _
                OrElse (AuthSetting = GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_231) _
                OrElse (AuthSetting = GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_232) _
                OrElse (AuthSetting = GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_233) _
                OrElse (AuthSetting = GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_234) _
                OrElse (AuthSetting = GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_235) _
                OrElse (AuthSetting = GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_236) _
                OrElse (AuthSetting = GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_237) _
                OrElse (AuthSetting = GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_238) _
                OrElse (AuthSetting = GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_239) _
                OrElse (AuthSetting = GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_240) _
                OrElse (AuthSetting = GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_241) _
                OrElse (AuthSetting = GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_242) _
                OrElse (AuthSetting = GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_243) _
                OrElse (AuthSetting = GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_244) _
                OrElse (AuthSetting = GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_245) _
                OrElse (AuthSetting = GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_246) _
                OrElse (AuthSetting = GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_247) _
                OrElse (AuthSetting = GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_248) _
                OrElse (AuthSetting = GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_249) _
                OrElse (AuthSetting = GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_250) _
                OrElse (AuthSetting = GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_251) _
                OrElse (AuthSetting = GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_252) _
                OrElse (AuthSetting = GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_253) _
                OrElse (AuthSetting = GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_254) _
                OrElse (AuthSetting = GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_255) Then

                'Create file dialog
                Dim ofd As New OpenFileDialog
                ' The key form is constructed before the file dialog is shown, so it exists even
                ' when the user cancels the file dialog. It is disposed after the With block on
                ' every path that leaves the block normally.
                Dim InputKeyForm = New GUI.Main.FInputCryptoKey(_HelpFolderPath)

                ' The file-selection step runs for CardTypeFelicaPrivate and for
                ' CardTypeExtraCardType_100 through CardTypeExtraCardType_255, which are 156
                ' numbered values (255 − 100 + 1). CardTypeExtraCardType_116_Indala and
                ' CardTypeExtraCardType_117_Text are not in the condition, so those two choices
                ' never reach this step.
                With ofd
                    ' The title and both filter parts are looked up through
                    ' Library.CResource.GetResource by key. The two extra arguments are passed as
                    ' empty strings in every call here.
                    .Title = Library.CResource.GetResource("FelicaPrivate_Title", "", "")
                    ' With CheckFileExists set to False, the dialog accepts a typed name even if
                    ' no such file exists. The key form then receives that path, and anything it
                    ' raises while using it is handled by the Catch below.
                    .CheckFileExists = False
                    ' OpenFileDialog.Filter expects "description|pattern" pairs joined by "|", so
                    ' the two resource texts together must form whole pairs. This assignment sits
                    ' outside the Try, so an ArgumentException from a malformed filter leaves the
                    ' method rather than being caught.
                    .Filter = Library.CResource.GetResource("FilterBin", "", "") + "|" + Library.CResource.GetResource("FelicaPrivate_Filter", "", "")

                    'Open file dialog.
                    If (.ShowDialog = DialogResult.OK) Then
                        ' Any exception from the key form, including one raised while setting
                        ' FilePath, is caught and its message shown. strConfigFile then stays empty and
                        ' device creation carries on, the same as when either dialog is cancelled.
                        Try
                            'Set input key file path to setup form.
                            InputKeyForm.FilePath = .FileName

                            'Show setup form.
                            If (InputKeyForm.ShowDialog = DialogResult.OK) Then
                                'Receive setup information from setup form.
                                strConfigFile = InputKeyForm.ConfigFile


                            End If

                        Catch exp As Exception
                            ' Only the exception's Message is shown, in a plain message box.
                            ' Afterwards the method continues building the device with
                            ' strConfigFile unchanged.
                            MessageBox.Show(exp.Message)
                        End Try
                    End If

                End With
                ' Both dialogs are released here whether the user confirmed, cancelled or hit an
                ' exception inside the Try.
                InputKeyForm.Dispose()
                ' The file dialog is disposed last, after the key form. Neither object is used
                ' again after this point.
                ofd.Dispose()

            End If
            'End Select CardTypeFelicaPrivate or CardTypeExtraCardType_XXX

            With deviceInfo
                ' This block is the only place the _DeviceManagementInfo argument is read. If it
                ' is Nothing, the member access throws a NullReferenceException here, after all
                ' dialogs have already been shown to the user.
                .HostAddress = _DeviceManagementInfo.HostAddress
                ' The MAC address is copied as is, with no formatting or validation in this
                ' method.
                .MacAddress = _DeviceManagementInfo.MacAddress

                ' SysName and FWVersion go straight onto the top-level device fields.
                .SysName = _DeviceManagementInfo.SysName
                .FWVersion = _DeviceManagementInfo.FWVersion
                ' MarketArea is the only management value stored deep in DeviceGeneralInfo under
                ' DeviceDetailInfo. The other copied values sit directly on deviceInfo.
                .DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea = _DeviceManagementInfo.MarketArea

                ' SysObjectId is copied unchanged from the management info.
                .SysObjectId = _DeviceManagementInfo.SysObjectId

                ' ModelName is the last value taken from the management info. Everything after
                ' this is either fixed or comes from the dialogs.
                .ModelName = _DeviceManagementInfo.ModelName
                ' Inside this nested With, a leading dot refers to DeviceDetailInfo, not to
                ' deviceInfo.
                With .DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo

                    ' These support flags are given Boolean.TrueString, the text "True".
                    ' IsAllowIPFilterSetting at the end of the block is given the Boolean value
                    ' True instead.
                    .SupportFunction.CopyInfo = Boolean.TrueString
                    .SupportFunction.Fax = Boolean.TrueString
                    .SupportFunction.Fax2 = Boolean.TrueString
                    .SupportFunction.Print = Boolean.TrueString
                    .SupportFunction.Scan = Boolean.TrueString
                    ' The HDD Installed flag also receives the "True" text from
                    ' Boolean.TrueString.
                    .LoadingOption.Hdd.Installed = Boolean.TrueString
                    ' This flag is assigned a Boolean, unlike the TrueString assignments above it.
                    .SupportFunction.IsAllowIPFilterSetting = True

                End With

            End With
            ' AssignedAuthUser and the capacity values below are stored as decimal text, not as
            ' numbers.
            deviceInfo.DeviceDataB02.Authentication.AuthSetting.AuthMode.AssignedAuthUser = "800"

            ' MaxEntry "1000" is a fixed capacity value. This method builds no list of that
            ' length.
            deviceInfo.DeviceDataB02.Authentication.AuthCapability.MaxEntry = "1000"
            ' MaxValue "2000" equals the 2000 abbreviation slots built in the Address block below.
            ' Changing one without the other leaves the stated maximum and the actual number of
            ' entries out of step.
            deviceInfo.DeviceDataB02.Address.AbbrConfiguration.MaxValue = "2000"

            ' "100" matches the 100 group abbreviation slots created in the Address block.
            deviceInfo.DeviceDataB02.Address.GroupAbbrConfiguration.MaxValue = "100"
            ' "400" matches the 400 program key slots created in the Address block.
            deviceInfo.DeviceDataB02.Address.ProgramKeyConfiguration.MaxValue = "400"

            ' The IP address range list is built from scratch. Five numbered ranges are created,
            ' with Index "1" to "5".
            With deviceInfo.DeviceDataB02.Authentication.AuthSetting.CommonMode.IPAddressRangeSettings
                ' A new list object replaces whatever the constructor put in IPAddressRangeList,
                ' so nothing from an earlier list survives.
                .IPAddressRangeList = New DataObjectV62.Device.UserAuth.Parameter.CIPAddressRangeList()

                ' Clear runs on the fresh list before the loop, so the five entries added next are
                ' the only ones in it.
                .IPAddressRangeList.Clear()
                ' intIndex runs from 1 to 5 and is turned into text for Index. For example, the
                ' third pass gives Index "3".
                For intIndex As Integer = 1 To 5
                    Dim target As New DataObjectV62.Device.UserAuth.Parameter.CAddressRange()
                    ' ClearRange runs on each new range before its Index is set, so the range
                    ' values themselves are left in their cleared state.
                    target.ClearRange()
                    target.Index = intIndex.ToString
                    ' What is added is the result of target.Copy, not target itself. A fresh
                    ' target is made on each pass anyway.
                    .IPAddressRangeList.Add(target.Copy)
                Next
            End With

            ' The Email ContentNo and SubjectNo "1" match the number given to the first entry of
            ' ContentSettingList and SubjectSettingList. Those lists are built in the "scan
            ' permanent" block further down.
            With deviceInfo.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan
                With .ScanDefault

                    .SendDetailMode.Email.ContentNo = "1"
                    .SendDetailMode.Email.SubjectNo = "1"

                End With

            End With

            ' The Address block pre-builds every slot the device can hold. Each slot is numbered
            ' and marked NotRegistered, apart from the page names, which are marked Registered.
            With deviceInfo.DeviceDataB02.Address

                ' i runs from 1 to 2000 and is formatted with "D3", which pads to at least three
                ' digits but never cuts. For example, 7 gives "007", 250 gives "250" and 2000
                ' stays "2000".
                For i As Integer = 1 To 2000
                    Dim target As New DataObjectV62.Device.Address.CAbbr()
                    ' AbbrNo is the only identifier set on each abbreviation slot. Lookups by
                    ' number therefore depend on this zero-padded form.
                    target.AbbrNo = i.ToString("D3")
                    ' NotRegistered marks the slot as existing but empty. The page-name entries
                    ' below use Registered instead.
                    target.EditFlag = DataObjectV62.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    ' As in the other pre-built lists, the copy returned by target.Copy is what
                    ' goes into AbbrCollection.
                    .AbbrCollection.Add(target.Copy)
                Next

                ' The 100 group slots use the same "D3" padding. For example, 1 gives "001" and
                ' 100 gives "100".
                For j As Integer = 1 To 100
                    Dim target As New DataObjectV62.Device.Address.CGroupAbbr()
                    ' GroupAbbrNo follows the same three-digit pattern as AbbrNo, so the two
                    ' numbering schemes line up.
                    target.GroupAbbrNo = j.ToString("D3")
                    target.EditFlag = DataObjectV62.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    .GroupAbbrCollection.Add(target.Copy)
                Next

                ' The 400 program key slots are numbered "001" to "400" with the same padding.
                For k As Integer = 1 To 400
                    Dim target As New DataObjectV62.Device.Address.CProgramKey()
                    ' KeyNo here is the program key number. It is separate from the strKeyNo
                    ' local, which comes from the Mifare PID form.
                    target.KeyNo = k.ToString("D3")
                    target.EditFlag = DataObjectV62.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    .ProgramKeyCollection.Add(target.Copy)
                Next

                ' With 12 keys per page, the 34 pages created next hold 34 × 12 = 408 positions,
                ' which covers the 400 program keys. 33 pages would hold only 396.
                .ProgramPageNameInf.ProgramKeyPerPage = "12"

                ' Page names are numbered 1 to 34 without padding, unlike the "D3" numbers above.
                For m As Integer = 1 To 34
                    Dim target As New DataObjectV62.Device.Address.Parameter.CProgramPageName()
                    target.Index = m.ToString()
                    ' Name is "PAGE" followed by the unpadded number. For example, m = 5 gives
                    ' "PAGE5" and m = 34 gives "PAGE34".
                    target.Name = String.Concat("PAGE", m.ToString())
                    ' Every page is marked as an entry and Registered, so all 34 pages exist from
                    ' the start, unlike the NotRegistered address slots.
                    target.IsEntry = True
                    target.EditFlag = DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Registered

                    ' The list receives target.Copy, as in the other address loops.
                    .ProgramPageNameInf.ProgramPageNameList.Add(target.Copy)
                Next

            End With
            ' One searchable-PDF language entry is created per code in this array. Adding or
            ' removing a code here changes the list with no other edit needed, because the loop
            ' bound comes from Length − 1.
            Dim SearchablePdfLanguage As String() = {"En", "Fr", "De", "Ja", "Es", "It", "Ko", "Zh_Cn", "Zh_Tw"}
            For intLanguageIndex As Integer = 0 To SearchablePdfLanguage.Length - 1
                Dim target As New DataObjectV62.Device.AdminSetting.Permanent.Parameter.CSearchablePdfLanguage()
                ' The language code text is stored exactly as written in the array.
                target.Language = SearchablePdfLanguage(intLanguageIndex)
                ' Each language entry is added through Copy into the scan permanent setting's
                ' SearchablePdfLanguageList.
                deviceInfo.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.SearchablePdfLanguageList.Add(target.Copy)

            Next

            ' The function bit status is a fixed string literal written as is. Nothing in this
            ' method computes it from AuthSetting or any other dialog result.
            deviceInfo.AdminDeviceInfo.EnableFunctionInfo2.FunctionBitStatus.FunctionCode = "0000000000000000000000000000000000000000000100000000000001000001"

            ' Authentication defaults. Only TrackType depends on the user's choice; the rest is
            ' fixed.
            With deviceInfo.DeviceDataB02.Authentication
                ' AuthType is "Device" for every choice, including NoSetting.
                .AuthSetting.AuthMode.AuthType = "Device"
                ' NoSetting gives "AccountPassword". Every other method, including the biometric
                ' and all card choices, gives "OnWithUserAuthentication".
                If AuthSetting = GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.NoSetting Then
                    .AuthSetting.TrackMode.TrackType = "AccountPassword"

                Else
                    .AuthSetting.TrackMode.TrackType = "OnWithUserAuthentication"
                End If

                ' IsBoxAdmin is set to True for every choice.
                .AuthSetting.AuthMode.IsBoxAdmin = True

                With .AuthSetting.AuthMode.ServerSetting
                    ' DefaultServer "1" matches the Index of the first of the 20 servers added
                    ' next.
                    .DefaultServer = "1"
                    ' Twenty authentication servers are created with Index "1" to "20" and no
                    ' other fields set.
                    For intServerIndex As Integer = 1 To 20
                        Dim server As New DataObjectV62.Device.UserAuth.Parameter.CAuthenticationServerInfo()
                        server.Index = intServerIndex.ToString
                        ' Servers are added directly, without Copy. A new object is made on each
                        ' pass, so no two entries share an instance.
                        .AuthenticationServerInfoList.Add(server)

                    Next

                End With

            End With

            'scan permanent
            With deviceInfo.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan

                ' Ten content settings get ContentNo "1" to "10". The ScanDefault Email ContentNo
                ' "1" set earlier names the first of them.
                For intContentReplySetting As Integer = 1 To 10

                    Dim target As New DataObjectV62.Device.AdminSetting.Permanent.Parameter.CContentSetting()
                    target.ContentNo = intContentReplySetting.ToString
                    .ContentSettingList.Add(target)

                Next

                ' Ten subject settings get SubjectNo "1" to "10", matching the Email SubjectNo "1"
                ' set in ScanDefault.
                For intSubjectReplySetting As Integer = 1 To 10
                    Dim target As New DataObjectV62.Device.AdminSetting.Permanent.Parameter.CSubjectSetting()
                    target.SubjectNo = intSubjectReplySetting.ToString

                    .SubjectSettingList.Add(target)

                Next

                ' Eight prefix entries are created with Index "1" to "8" and no other fields set.
                For intPrefixNo As Integer = 1 To 8
                    Dim target As New DataObjectV62.Device.AdminSetting.Permanent.Parameter.CPrefixSetting()
                    target.Index = intPrefixNo.ToString

                    .PrefixSettingList.Add(target)

                Next

                ' Eight suffix entries mirror the prefix entries, again with Index "1" to "8".
                For intSuffixNo As Integer = 1 To 8
                    Dim target As New DataObjectV62.Device.AdminSetting.Permanent.Parameter.CSuffixSetting()
                    target.Index = intSuffixNo.ToString

                    .SuffixSettingList.Add(target)

                Next

                ' PanelLockTimeOut is the only value written under ScanFunction here.
                .ScanFunction.RealTwainDefault.PanelLockTimeOut = "120"

            End With

            'permanent setting fax 
            With deviceInfo.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Fax

                ' The main fax circuit gets fixed receive, redial and monitor-volume values, all
                ' as text.
                With .CircuitParameter
                    ' The main circuit and the multi-line circuit below both get NumberOfReceive
                    ' "2".
                    .NumberOfReceive = "2"
                    .NumberOfReDial = "3"
                    ' NumberOfReDial and IntervalOfReDial are both "3", written as separate
                    ' fields.
                    .IntervalOfReDial = "3"

                    With .CircuitMonitorSound
                        ' The monitor sound volume is the only field set inside
                        ' CircuitMonitorSound.
                        .Volume = "16"

                    End With

                End With


                ' The multi-lines circuit has its own CircuitParameter object. NumberOfReceive is
                ' the only value written to it.
                With .MultiLinesSetting
                    With .CircuitParameter
                        ' Only the receive count is copied for the multi-lines circuit; its redial
                        ' values are left untouched here.
                        .NumberOfReceive = "2"

                    End With

                End With


            End With

            ' First of two NetworkSetting blocks. This one sets host names and placeholder
            ' addresses; the second, later block builds the numbered network lists.
            With deviceInfo.DeviceDataB02.DeviceAdminSetting.NetworkSetting

                ' The DNS host name, the web service friendly name and the AppleTalk printer name
                ' below are all the same fixed text.
                .TcpipGeneral.Dns.HostName = "DEVICELOCAL"
                .FtpClient.Proxy.ServerAddress = "0.0.0.0"

                ' WebDAV is switched on, while the web print and scan services below are switched
                ' off.
                .WebDav.IsEnable = True
                .WebDav.Proxy.ServerAddress = "0.0.0.0"

                .WebService.WebService.FriendlyName = "DEVICELOCAL"
                ' Print and scan web services are both disabled. The only WebService values
                ' written as True elsewhere belong to the DPWS extension lists.
                .WebService.PrintService.IsEnable = False
                .WebService.ScanService.IsEnable = False

                ' The AppleTalk printer name reuses the same fixed text as the DNS host name and
                ' the web service friendly name.
                .AppleTalk.PrinterName = "DEVICELOCAL"

                ' The NTP server address is set here, while its polling time and port are set in
                ' the separate Ntp block further down.
                .Ntp.ServerAddress = "0.0.0.0"

            End With

            ' Power defaults are stored as text. LowPower "15" and SleepMode "30" are fixed for
            ' every choice.
            With deviceInfo.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Power

                ' The low-power value and the sleep value are independent fields; this method
                ' never checks one against the other.
                .LowPower.Value = "15"
                .SleepMode.Value = "30"

            End With

            ' The FTP client and its proxy both use port "21", the standard FTP control port.
            With deviceInfo.DeviceDataB02.DeviceAdminSetting.NetworkSetting.FtpClient

                .Proxy.PortNo = "21"
                .PortNo = "21"
                ' The FTP timeout is "60", the same text used for the mail send, LDAP and NTP
                ' polling values.
                .TimeOut = "60"

            End With

            ' This block and the WINS block in the later NetworkSetting section both write to
            ' WindowsNetwork. They touch different members.
            With deviceInfo.DeviceDataB02.DeviceAdminSetting.NetworkSetting.WindowsNetwork
                ' Host and WorkGroup are fixed texts that do not depend on any dialog result.
                .Host = "DEVHOST"
                .WorkGroup = "WORKGROUP"

                ' One SMB printer entry is made with Index "1" and a fixed name.
                Dim smbPrinter As New DataObjectV62.Device.AdminSetting.Network.Parameter.CSmbPrinter()

                With smbPrinter
                    .Index = "1"
                    .Name = "DEVCOM"

                End With

                ' The SMB printer is added directly, without Copy. It is the only entry placed in
                ' SmbPrinterList here.
                .PrintFunction.SmbPrinterList.Add(smbPrinter)

            End With


            With deviceInfo.DeviceDataB02.DeviceAdminSetting.NetworkSetting.AppleTalk
                ' Only the desired zone is set for AppleTalk; the printer name was set in the
                ' earlier NetworkSetting block.
                .Zone.Desired = "DevZone"
            End With

            With deviceInfo.DeviceDataB02.DeviceAdminSetting.NetworkSetting.Bonjour
                ' The Bonjour name is a fixed text, separate from the host names set above.
                .BonjourName = "DevBon"
            End With

            ' Mail send defaults. Port "25" and SSL/TLS port "465" are the usual SMTP and SMTPS
            ' ports.
            With deviceInfo.DeviceDataB02.DeviceAdminSetting.NetworkSetting.MailSend

                .ServerAddress = "0.0.0.0"
                .PortNo = "25"
                .SslTslPortNo = "465"
                .TimeOut = "60"
                ' LimitSize is "0" and PopBeforeSmtpSetting is "5". Both are stored as text only,
                ' and this method does nothing else with them.
                .ServerLimit.LimitSize = "0"
                .Authentication.PopBeforeSmtpSetting = "5"
            End With

            ' Mail receive defaults. Port "110" and "995" are the usual POP3 and POP3S ports.
            With deviceInfo.DeviceDataB02.DeviceAdminSetting.NetworkSetting.MailReceive
                .ServerAddress = "0.0.0.0"
                .PortNo = "110"
                .SslTslPortNo = "995"
                ' The receive timeout is "30", half the "60" used for mail send.
                .TimeOut = "30"

            End With

            ' The three socket ports are consecutive numbers written as text. This method applies
            ' no uniqueness or range check to them.
            With deviceInfo.DeviceDataB02.DeviceAdminSetting.NetworkSetting.TcpSocket
                .PortNo = "59158"
                .SslPortNo = "59159"
                .AsciiModePortNo = "59160"
            End With

            ' NTP uses port "123", the standard NTP port. Its server address was set in the first
            ' NetworkSetting block.
            With deviceInfo.DeviceDataB02.DeviceAdminSetting.NetworkSetting.Ntp
                .PollingTime = "60"
                .PortNo = "123"

            End With

            ' Both operation-level lock values are fixed texts set for every choice.
            With deviceInfo.DeviceDataB02.DeviceAdminSetting.PermanentSetting.OperationLevel
                .FromAddressLock2 = "PriorityUserAddr"
                .DirectEditAddressLock2 = "Off"
            End With

            'permanent setting
            With deviceInfo.DeviceDataB02.DeviceAdminSetting.PermanentSetting
                'permanent setting_weekly timer

                With .WeeklyTimer
                    ' intWeekLyIndex 0 to 6 is mapped to "Sun" through "Sat". For example, 3 gives
                    ' "Wed". No Index is set on these entries, so their order in the list is the
                    ' only numbering.
                    For intWeekLyIndex As Integer = 0 To 6
                        ' A new timer object is made on each pass, so every day has its own
                        ' instance in the list.
                        Dim target As New DataObjectV62.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

                        With target
                            Select Case intWeekLyIndex
                                Case 0
                                    .Week = "Sun"
                                Case 1
                                    .Week = "Mon"
                                Case 2
                                    .Week = "Tue"
                                Case 3
                                    .Week = "Wed"
                                Case 4
                                    .Week = "Thu"
                                Case 5
                                    .Week = "Fri"
                                Case 6
                                    .Week = "Sat"
                            End Select
                        End With

                        ' Entries are appended in counter order, so the list always runs from
                        ' Sunday to Saturday.
                        .WeeklyTimerSettingList.Add(target)

                    Next

                End With

                'permanent setting panel

                With .Panel

                    ' Five soft keys are built in fixed order: Copy, Box, Browser, FaxScan,
                    ' Interrupt. As with the weekly timer, no Index is set, so position in
                    ' SoftkeyList is the only numbering.
                    With .SoftKeySetting

                        ' Changing the loop bound without adding a matching Case would add keys
                        ' whose Key field is left unset.
                        For intKeyIndex As Integer = 0 To 4

                            Dim Key As New DataObjectV62.Device.AdminSetting.Permanent.Parameter.CSoftKey()

                            Select Case intKeyIndex
                                Case 0
                                    Key.Key = "Copy"
                                Case 1
                                    Key.Key = "Box"
                                Case 2
                                    Key.Key = "Browser"
                                Case 3
                                    Key.Key = "FaxScan"
                                Case 4
                                    Key.Key = "Interrupt"

                            End Select

                            ' Each key is added directly, without Copy, after its Key text has
                            ' been chosen.
                            .SoftkeyList.Add(Key)


                        Next


                    End With

                End With

                ' KeyMode is set to "None" for every choice.
                .SystemPermanentSetting.KeyMode = "None"

            End With
            'network setting
            With deviceInfo.DeviceDataB02.DeviceAdminSetting.NetworkSetting
                'network setting_tcpip

                With .TcpipGeneral.Address

                    ' Four auto-config entries get Index = counter + 1. For example, 0 gives "1"
                    ' with "DHCP" and 3 gives "4" with "AUTOIP".
                    For intAutoConfigIndex As Integer = 0 To 3
                        Dim target As New DataObjectV62.Device.AdminSetting.Network.Parameter.CAutoConfig

                        target.Index = (intAutoConfigIndex + 1).ToString

                        Select Case intAutoConfigIndex
                            Case 0
                                target.Name = "DHCP"
                            Case 1
                                target.Name = "BOOTP"
                            Case 2
                                target.Name = "ARP/PING"
                            Case 3
                                target.Name = "AUTOIP"

                        End Select

                        ' Entries are appended in counter order, so list position k holds Index k
                        ' + 1.
                        .AutoConfigList.Add(target)

                    Next

                End With

                With .TcpipGeneral.Dns
                    ' Eight DNS search domain entries are added with no fields set, not even an
                    ' Index.
                    For intSearchIndex As Integer = 0 To 7
                        Dim target As New DataObjectV62.Device.AdminSetting.Network.Parameter.CDnsSearchDomain()
                        .DnsSearchDomainList.Add(target)

                    Next

                    For intServerIndex As Integer = 0 To 7
                        Dim target As New DataObjectV62.Device.AdminSetting.Network.Parameter.CDnsServer()
                        .DNSServerList.Add(target)

                        ' The indexer picks the entry just added only because the list held
                        ' nothing before this loop. Pre-existing entries would shift the
                        ' positions, and the address would land on the wrong server.
                        .DNSServerList(intServerIndex).IpAddress = "0.0.0.0"

                    Next

                End With

                'network setting_rawport
                With .RawPort
                    ' Six raw ports get Index "1" to "6". Counter 0 gives port "9100", and
                    ' counters 1 to 5 give "9112" to "9116".
                    For intIndex As Integer = 0 To 5
                        Dim port As New DataObjectV62.Device.AdminSetting.Network.Parameter.CPortSetting()

                        ' Index is counter + 1, so the Select Case below uses the zero-based
                        ' counter while the stored numbering starts at 1.
                        port.Index = (intIndex + 1).ToString

                        Select Case intIndex
                            Case 0
                                port.PortNo = "9100"
                            Case 1
                                port.PortNo = "9112"
                            Case 2
                                port.PortNo = "9113"
                            Case 3
                                port.PortNo = "9114"
                            Case 4
                                port.PortNo = "9115"
                            Case 5
                                port.PortNo = "9116"
                        End Select

                        ' The ports are appended in counter order, so Index and list position
                        ' agree.
                        .PortSettingList.Add(port)

                    Next
                End With


                'network setting_ipfiltering
                With .IPFiltering
                    'network setting_ipfiltering_admission
                    For intIndex As Integer = 0 To 4
                        ' Each of the four filtering lists (admission, rejection, IPv6 admission,
                        ' IPv6 rejection) gets five ranges with Index "1" to "5".
                        Dim target As New DataObjectV62.Device.AdminSetting.Network.Parameter.CFilteringAddressRange()
                        target.Index = (intIndex + 1).ToString
                        .Admission.AddressRangeList.Add(target)
                        ' Start and end are written through the list indexer right after Add. That
                        ' relies on AddressRangeList being empty before the loop, so position
                        ' intIndex is the entry just added.
                        .Admission.AddressRangeList(intIndex).StartAddress = "0.0.0.0"
                        .Admission.AddressRangeList(intIndex).EndAddress = "0.0.0.0"

                    Next

                    'network setting_ipfiltering_rejection
                    For intIndex As Integer = 0 To 4
                        Dim target As New DataObjectV62.Device.AdminSetting.Network.Parameter.CFilteringAddressRange()
                        target.Index = (intIndex + 1).ToString
                        .Rejection.AddressRangeList.Add(target)
                        .Rejection.AddressRangeList(intIndex).StartAddress = "0.0.0.0"
                        .Rejection.AddressRangeList(intIndex).EndAddress = "0.0.0.0"

                    Next

                    'network setting_ipfiltering_ipv6admission
                    For intIndex As Integer = 0 To 4
                        Dim target As New DataObjectV62.Device.AdminSetting.Network.Parameter.CFilteringAddressRange()
                        target.Index = (intIndex + 1).ToString
                        .IPv6Admission.AddressRangeList.Add(target)
                        ' As in the IPv4 loops, the indexer write depends on the list starting
                        ' empty.
                        .IPv6Admission.AddressRangeList(intIndex).StartAddress = "::"
                        .IPv6Admission.AddressRangeList(intIndex).EndAddress = "::"

                    Next

                    'network setting_ipfiltering_ipv6rejection
                    For intIndex As Integer = 0 To 4
                        ' The IPv6 rejection ranges follow the same five-entry pattern as the
                        ' three lists above.
                        Dim target As New DataObjectV62.Device.AdminSetting.Network.Parameter.CFilteringAddressRange()
                        target.Index = (intIndex + 1).ToString
                        .IPv6Rejection.AddressRangeList.Add(target)
                        .IPv6Rejection.AddressRangeList(intIndex).StartAddress = "::"
                        .IPv6Rejection.AddressRangeList(intIndex).EndAddress = "::"

                    Next

                End With


                'network setting_windows network
                'network setting_windows network_wins
                With .WindowsNetwork.Wins
                    For intIndex As Integer = 0 To 1
                        Dim target As New DataObjectV62.Device.AdminSetting.Network.Parameter.CWinsServer()

                        target.Index = (intIndex + 1).ToString

                        .WinsServerList.Add(target)

                        ' The indexer write again assumes WinsServerList starts empty, so position
                        ' intIndex is the server just added.
                        .WinsServerList(intIndex).IpAddress = "0.0.0.0"
                    Next

                    ' Priority is written after the loop by fixed position, so this code needs at
                    ' least two entries in the list. Shrinking the loop to one server would make
                    ' the next line fail with an index error.
                    .WinsServerList(0).Priority = "Primary"
                    .WinsServerList(1).Priority = "Secondary"

                End With


                'network setting_ldap
                With .Ldap

                    ' Five LDAP servers are built with Index "1" to "5". Each gets its own user
                    ' list holding one user with Index "1".
                    For intIndex As Integer = 0 To 4
                        Dim Ldap As New DataObjectV62.Device.AdminSetting.Network.Parameter.CLdapServer()
                        ' A new CAuthenticationUser is created on each pass, so no two servers
                        ' share the same user object.
                        Dim LdapUser As New DataObjectV62.Device.AdminSetting.Network.Parameter.CAuthenticationUser()

                        With LdapUser
                            ' Every server's single user has Index "1", because the numbering
                            ' restarts inside each server.
                            .Index = "1"
                        End With


                        With Ldap
                            .Index = (intIndex + 1).ToString

                            ' The user is attached to the server before the server is added to
                            ' ServerList.
                            .AuthenticationUserList.Add(LdapUser)

                        End With


                        ' The remaining fields are written through the indexer after Add, which
                        ' relies on ServerList being empty before the loop.
                        .ServerList.Add(Ldap)

                        .ServerList(intIndex).ServerAddress = "0.0.0.0"
                        ' "389" and "636" are the standard LDAP and LDAP-over-SSL ports.
                        .ServerList(intIndex).PortNo = "389"
                        .ServerList(intIndex).SslPortNo = "636"

                        ' This flag is read through deviceInfo.DeviceData, while everything else
                        ' here is written through DeviceDataB02. Nothing earlier in this method
                        ' writes IsSupportSearchLdap through either path, so the value is whatever
                        ' the object already holds.
                        If (deviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.AppOption.IsSupportSearchLdap) Then
                            ' If that flag is True, each server's MaxResult is "10". If it is
                            ' False, the Else branch gives "100".
                            .ServerList(intIndex).MaxResult = "10"
                        Else
                            .ServerList(intIndex).MaxResult = "100"
                        End If

                        ' Timeout "60" and search-attribute permission are set the same way on all
                        ' five servers.
                        .ServerList(intIndex).TimeOut = "60"
                        .ServerList(intIndex).SearchAttributeAuth.IsPermission = True
                    Next

                End With

                'network setting_netware
                With .NetWare

                    ' The loop runs once, from 0 to 0, so one print server with Index "1" is
                    ' added. Raising the upper bound adds more entries numbered the same way.
                    For intIndex As Integer = 0 To 0
                        Dim target As New DataObjectV62.Device.AdminSetting.Network.Parameter.CPServer
                        target.Index = (intIndex + 1).ToString

                        .PServerList.Add(target)

                    Next
                    For intIndex As Integer = 0 To 0
                        ' The printer loop is also a single pass and adds one entry with Index
                        ' "1".
                        Dim target As New DataObjectV62.Device.AdminSetting.Network.Parameter.CNPrinter
                        target.Index = (intIndex + 1).ToString

                        .NPrinterList.Add(target)

                    Next

                End With

                'network setting_ipp
                With .Ipp

                    ' Six printer URIs are added with Index "1" to "6" and no other fields.
                    For intUriIndex As Integer = 0 To 5
                        Dim target As New DataObjectV62.Device.AdminSetting.Network.Parameter.CPrinterUri()
                        target.Index = (intUriIndex + 1).ToString

                        .PrinterUriList.Add(target)

                    Next

                    ' Six operations get Index "1" to "6" with a fixed type each. For example,
                    ' counter 0 gives "PrintJob" and counter 5 gives "GetPrinterAttributes".
                    For intIndex As Integer = 0 To 5
                        Dim Op As New DataObjectV62.Device.AdminSetting.Network.Parameter.COperation()

                        With Op
                            .Index = (intIndex + 1).ToString
                            Select Case intIndex
                                Case 0
                                    .Type = "PrintJob"

                                Case 1
                                    .Type = "ValidateJob"

                                Case 2
                                    .Type = "CancelJob"

                                Case 3
                                    .Type = "GetJobAttributes"

                                Case 4
                                    .Type = "GetJobs"

                                Case 5
                                    .Type = "GetPrinterAttributes"

                            End Select

                        End With

                        ' Operations are appended in counter order, matching their Index values.
                        .OperationList.Add(Op)

                    Next
                End With

                'network setting_snmp

                With .Snmp
                    ' "161" is the standard SNMP UDP port.
                    .UdpPortNo = "161"
                    ' Two communities are created: Index "1" with ReadWrite and Index "2" with
                    ' ReadOnly. Their names are fixed texts.
                    For intCommunityIndex As Integer = 0 To 1
                        Dim Community As New DataObjectV62.Device.AdminSetting.Network.Parameter.CCommunity()

                        With Community
                            .Index = (intCommunityIndex + 1).ToString
                            Select Case intCommunityIndex
                                Case 0
                                    .AccessRight = "ReadWrite"
                                    .CommunityName = "private"
                                Case 1
                                    .AccessRight = "ReadOnly"
                                    .CommunityName = "public"


                            End Select

                        End With

                        ' Each community is added after its fields are set inside the With block.
                        .CommunityList.Add(Community)

                    Next

                    ' Three SNMP users are created with Index "1" to "3" and the access types
                    ' ReadWrite, ReadOnly and Discovery, in that order.
                    For intUserIndex As Integer = 0 To 2
                        Dim snmpUser As New DataObjectV62.Device.AdminSetting.Network.Parameter.CSnmpUser()

                        With snmpUser
                            .Index = (intUserIndex + 1).ToString
                            Select Case intUserIndex
                                Case 0
                                    .AccessType = "ReadWrite"
                                    .UserName = "restrict"

                                Case 1
                                    .AccessType = "ReadOnly"
                                    .UserName = "initial"
                                Case 2
                                    .AccessType = "Discovery"
                                    .UserName = "public"

                            End Select

                        End With

                        ' Users are appended in counter order, so user Index "3" is always the
                        ' Discovery entry.
                        .UserList.Add(snmpUser)

                    Next
                End With

                'network setting_s/mime
                .Smime.IsCondition = True

                'network setting_mail receive smtp
                With .MailReceiveSmtp
                    ' Receiving over SMTP is switched on, and its list entries are pre-built
                    ' below.
                    .IsEnable = True

                    With .MailReceiveSmtpAuthentication

                        ' Ten SMTP authentication entries are added with Index "1" to "10".
                        For intAuthIndex As Integer = 0 To 9
                            Dim target As New DataObjectV62.Device.AdminSetting.Network.Parameter.CMailReceiveSmtpAuthSetting
                            target.Index = (intAuthIndex + 1).ToString

                            .SmtpAuthSettingList.Add(target)

                        Next

                    End With


                    With .DomainFilter
                        With .AdmissionDomain
                            ' Fifty admission domain entries are created with Index "1" to "50".
                            ' For example, counter 49 gives "50".
                            For intInfoIndex As Integer = 0 To 49
                                Dim target As New DataObjectV62.Device.AdminSetting.Network.Parameter.CMailReceiveSmtpDomainInfo()
                                target.Index = (intInfoIndex + 1).ToString

                                .DomainInfoList.Add(target)

                            Next

                        End With

                        With .RejectionDomain
                            ' The rejection domain list mirrors the admission list with its own
                            ' fifty entries. No object is shared between the two lists.
                            For intInfoIndex As Integer = 0 To 49
                                Dim target As New DataObjectV62.Device.AdminSetting.Network.Parameter.CMailReceiveSmtpDomainInfo()
                                target.Index = (intInfoIndex + 1).ToString

                                .DomainInfoList.Add(target)

                            Next

                        End With

                    End With

                End With

                With .TcpipGeneral.Ipsec
                    ' IPsec is left disabled, but all its numbered lists are still pre-built
                    ' below.
                    .IsEnable = False
                    With .Ike2.DiffieHellman
                        ' Four Diffie-Hellman entries get Index "1" to "4".
                        For intIndex As Integer = 0 To 3
                            Dim target As New DataObjectV62.Device.AdminSetting.Network.Parameter.CDiffieHellmanInfo()
                            target.Index = (intIndex + 1).ToString

                            .DiffieHellmanList.Add(target)

                        Next

                        ' Only the first entry gets a group value, "Group1", written by fixed
                        ' position after the loop. The other three keep their default group.
                        .DiffieHellmanList(0).DiffieHellmanGroup = "Group1"

                    End With

                    With .IpsecSa
                        ' Ten SA entries are built. Each has its own nested list of four
                        ' Diffie-Hellman entries, with "Group1" set on the first of them.
                        For intIndex As Integer = 0 To 9
                            Dim target As New DataObjectV62.Device.AdminSetting.Network.Parameter.CIpsecSaInfo()

                            target.Index = (intIndex + 1).ToString

                            For intDHIndex As Integer = 0 To 3
                                Dim targetDiffieHellmanInfo As New DataObjectV62.Device.AdminSetting.Network.Parameter.CDiffieHellmanInfo()
                                targetDiffieHellmanInfo.Index = (intDHIndex + 1).ToString

                                ' Each nested Diffie-Hellman entry goes into the current SA's own
                                ' list, not into the Ike2 list filled above.
                                target.DiffieHellman2.DiffieHellmanList.Add(targetDiffieHellmanInfo)

                            Next
                            ' Position 0 is the first of the four entries just added, because each
                            ' target is a new SA with an empty nested list.
                            target.DiffieHellman2.DiffieHellmanList(0).DiffieHellmanGroup = "Group1"
                            ' Each SA is added only after its nested list is complete.
                            .IpsecSaInfoList.Add(target)

                        Next
                    End With

                    With .CorrespondencePartAddress
                        For intIndex As Integer = 0 To 9
                            ' Ten PFS entries are added with Index "1" to "10" and no other
                            ' fields.
                            Dim target As New DataObjectV62.Device.AdminSetting.Network.Parameter.CPfsInfo()
                            target.Index = (intIndex + 1).ToString

                            .PfsInfoList.Add(target)
                        Next
                    End With

                    With .ProtocolAssign
                        For intIndex As Integer = 0 To 9
                            ' Ten protocol-assign entries follow the same numbering pattern.
                            Dim target As New DataObjectV62.Device.AdminSetting.Network.Parameter.CProtocolAssignInfo()
                            target.Index = (intIndex + 1).ToString

                            .ProtocolAssignList.Add(target)
                        Next
                    End With

                    With .IpsecPolicy
                        For intIndex As Integer = 0 To 9
                            ' Ten policy entries complete the IPsec lists, again numbered "1" to
                            ' "10".
                            Dim target As New DataObjectV62.Device.AdminSetting.Network.Parameter.CIpsecPolicyInfo()
                            target.Index = (intIndex + 1).ToString

                            .IpsecPolicyList.Add(target)
                        Next

                    End With
                End With

                'network setting_dpwsextension
                With .WebService.DpwsExtensionSetting

                    ' ItemClear runs before the loop, so the three proxy entries go into a list
                    ' that has just been cleared.
                    .ProxySettingList.ItemClear()
                    ' Three proxies get Index "1" to "3".
                    For intIndex As Integer = 0 To 2
                        Dim target As New DataObjectV62.Device.AdminSetting.Network.Parameter.CProxySetting
                        With target
                            .Index = (intIndex + 1).ToString
                        End With

                        ' Each proxy is added directly, without Copy, after its Index is set.
                        .ProxySettingList.Add(target)

                    Next

                End With

            End With

            'ReferLicenceGroup
            With deviceInfo.DeviceDataB02

                With .DeviceAdminSetting.PermanentSetting

                    ' Twenty licence groups get ReferGroupNo "1" to "20", unpadded.
                    For intGroupIndex As Integer = 1 To 20
                        Dim target As New DataObjectV62.Device.AdminSetting.Permanent.Parameter.CReferLicenceGroup()
                        With target
                            .ReferGroupNo = intGroupIndex.ToString

                        End With

                        ' Groups are appended in number order into ReferLicenceGroupList.
                        .ReferLicenceSetting.ReferLicenceGroupList.Add(target)

                    Next

                End With

            End With

            'describe admin setting for GUI
            With deviceInfo.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption
                ' Device options start as "Off" here. The AuthDataType Select Case further down
                ' switches on only the ones that match the chosen card or biometric kind.
                .CardAuthenticationDevice = "Off"
                .LoadableDevice = "Off"
                .BiometricAuthenticationDevice = "Off"
                ' BiometricAuthDeviceType starts empty. It is replaced only when the biometric
                ' branch below finds "Au101" or "Au102".
                .BiometricAuthDeviceType = ""
                With .EnableCardType
                    ' Ten of the twelve flags set True at the start are reset here, which cancels
                    ' those earlier assignments. EnableMultiple and EnableAndroid are not in this
                    ' list.
                    .EnableFcfCampus = False
                    .EnableFcfGeneral = False
                    .EnableFelica = False
                    .EnableFelicaPrivate = False
                    .EnableHid = False
                    .EnableHidiClass = False
                    .EnableLegicPid = False
                    .EnableMifare = False
                    .EnableMifarePid = False
                    .EnableSsfc = False

                End With

            End With

            'describe admin setting for GUI
            With deviceInfo.DeviceDataB02.DeviceAdminSetting
                With .PermanentSetting.AuthDeviceSetting
                    ' IsPrinterJobStoreMode starts False. Only the two biometric branches set it
                    ' to True.
                    .IsPrinterJobStoreMode = False
                    'set authentication device
                    Select Case AuthSetting
                        ' Every listed branch writes CardType and SecurityLevel "3", including
                        ' NoSetting, which still records "Felica" as its card type. A value that
                        ' matches no Case leaves DeviceAuthMethod, CardType and SecurityLevel as
                        ' the object already held them.
                        Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.NoSetting
                            ' "None" is the device auth method for NoSetting, the only branch that
                            ' does not use "BiometricAuth" or "CardAuth".
                            .DeviceAuthMethod = "None"
                            .CardAuthSetting.CardType = "Felica"
                            'set security level
                            .BiometricAuthSetting.SecurityLevel = "3"

                        ' The two biometric branches differ only in the device type text, "Au101"
                        ' versus "Au102". That text is later copied into LoadingOption when
                        ' AuthDataType is Biometric.
                        Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.BiometricAuth101
                            .DeviceAuthMethod = "BiometricAuth"
                            .CardAuthSetting.CardType = "Felica"
                            'set security level
                            .BiometricAuthSetting.SecurityLevel = "3"
                            .BiometricAuthSetting.IsAlarmSound = (True)
                            ' Both biometric branches set the alarm sound, the "OneOnMulti" action
                            ' and printer job store mode. No card branch touches these fields.
                            .BiometricAuthSetting.BioActionSetting = "OneOnMulti"
                            .IsPrinterJobStoreMode = (True)
                            ' The device type text stored here is compared exactly, case included,
                            ' against "Au101" in the AuthDataType Select Case.
                            .BiometricAuthSetting.BiometricAuthDeviceType = "Au101"

                        ' Same settings as the Au101 branch except the device type text.
                        Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.BiometricAuth102
                            .DeviceAuthMethod = "BiometricAuth"
                            .CardAuthSetting.CardType = "Felica"
                            'set security level
                            .BiometricAuthSetting.SecurityLevel = "3"
                            .BiometricAuthSetting.IsAlarmSound = (True)
                            .BiometricAuthSetting.BioActionSetting = "OneOnMulti"
                            .IsPrinterJobStoreMode = (True)
                            .BiometricAuthSetting.BiometricAuthDeviceType = "Au102"

                        ' CardAuth sets the same method, card type and action as the Felica
                        ' branch, but adds nothing to EnableCardTypeList.
                        Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardAuth
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "Felica"
                            .CardAuthSetting.CardActionSetting = "CardOnly"

                            'set security level
                            .BiometricAuthSetting.SecurityLevel = "3"

                        ' Each card branch sets "CardAuth", a card type text, "CardOnly" and
                        ' security level "3". It then puts that same card type text on the shared
                        ' enablecardtype object and adds it to the list.
                        Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeFelica
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "Felica"
                            .CardAuthSetting.CardActionSetting = "CardOnly"

                            'set security level
                            .BiometricAuthSetting.SecurityLevel = "3"
                            ' The text placed on enablecardtype always equals the CardType written
                            ' a few lines up in the same branch.
                            enablecardtype.CardType = "Felica"
                            .CardAuthSetting.EnableCardTypeList.Add(enablecardtype)

                        ' Same pattern as Felica, with "Mifare" as both the card type and the
                        ' enabled type.
                        Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeMifare
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "Mifare"
                            .CardAuthSetting.CardActionSetting = "CardOnly"

                            'set security level
                            .BiometricAuthSetting.SecurityLevel = "3"
                            enablecardtype.CardType = "Mifare"
                            .CardAuthSetting.EnableCardTypeList.Add(enablecardtype)

                        ' The HID card type is written as "Hid", in mixed case. Text comparisons
                        ' elsewhere must match that spelling.
                        Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeHID
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "Hid"
                            .CardAuthSetting.CardActionSetting = "CardOnly"

                            'set security level
                            .BiometricAuthSetting.SecurityLevel = "3"

                            enablecardtype.CardType = "Hid"
                            .CardAuthSetting.EnableCardTypeList.Add(enablecardtype)

                        ' "Multiple" is both the card type and the single enabled type. No
                        ' separate dialog runs for it.
                        Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeMultiple
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "Multiple"
                            .CardAuthSetting.CardActionSetting = "CardOnly"

                            'set security level
                            .BiometricAuthSetting.SecurityLevel = "3"

                            'set card_type = enable
                            enablecardtype.CardType = "Multiple"
                            .CardAuthSetting.EnableCardTypeList.Add(enablecardtype)

                        ' The HID iClass branch stores the IdLength from its own form. It also
                        ' sets the FelicaPrivate loadable driver data to "Exist".
                        Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeHIDiClass
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "HidIClass"
                            .CardAuthSetting.CardActionSetting = "CardOnly"

                            'set security level
                            .BiometricAuthSetting.SecurityLevel = "3"
                            ' strIdLength still holds the empty string unless the HID iClass form
                            ' ran, and that form runs only for this same choice.
                            .CardAuthSetting.CardAuthAttributeSetting.HidIClass.IdLength = strIdLength
                            ' The trailing strConfigFile check cannot replace "Exist" for this
                            ' choice, because the file dialog never runs for CardTypeHIDiClass, so
                            ' strConfigFile stays empty.
                            .CardAuthSetting.CardAuthAttributeSetting.FelicaPrivate.LoadableDriverData = "Exist"

                            'add enable cardType
                            enablecardtype.CardType = "HidIClass"
                            .CardAuthSetting.EnableCardTypeList.Add(enablecardtype)

                        ' FcfGeneral follows the plain card pattern and has no extra attributes.
                        Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeFcfGeneral
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "FcfGeneral"
                            .CardAuthSetting.CardActionSetting = "CardOnly"

                            'set security level
                            .BiometricAuthSetting.SecurityLevel = "3"

                            enablecardtype.CardType = "FcfGeneral"
                            .CardAuthSetting.EnableCardTypeList.Add(enablecardtype)

                        ' FcfCampus also follows the plain card pattern.
                        Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeFcfCampus
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "FcfCampus"
                            .CardAuthSetting.CardActionSetting = "CardOnly"

                            'set security level
                            .BiometricAuthSetting.SecurityLevel = "3"
                            enablecardtype.CardType = "FcfCampus"
                            .CardAuthSetting.EnableCardTypeList.Add(enablecardtype)

                        ' Ssfc is the other plain card branch that also writes "Exist" to the
                        ' FelicaPrivate loadable driver data. The empty strConfigFile leaves it
                        ' unchanged afterward.
                        Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeSsfc
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "Ssfc"
                            .CardAuthSetting.CardActionSetting = "CardOnly"
                            .CardAuthSetting.CardAuthAttributeSetting.FelicaPrivate.LoadableDriverData = "Exist"
                            'set security level
                            .BiometricAuthSetting.SecurityLevel = "3"
                            enablecardtype.CardType = "Ssfc"
                            .CardAuthSetting.EnableCardTypeList.Add(enablecardtype)

                        ' The MifarePid branch is the only reader of the four Mifare PID locals
                        ' filled by its form.
                        Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeMifarePid
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "MifarePid"
                            .CardAuthSetting.CardActionSetting = "CardOnly"

                            'set security level
                            .BiometricAuthSetting.SecurityLevel = "3"

                            'set Pid information
                            .CardAuthSetting.CardAuthAttributeSetting.MifarePid.MifareKey1 = strMifareKey1
                            ' Key 2, block and key number come straight from the form as text,
                            ' with no validation in this method.
                            .CardAuthSetting.CardAuthAttributeSetting.MifarePid.MifareKey2 = strMifareKey2
                            .CardAuthSetting.CardAuthAttributeSetting.MifarePid.BlockNo = strBlockNo
                            .CardAuthSetting.CardAuthAttributeSetting.MifarePid.KeyNo = strKeyNo

                            'add enable cardtype
                            enablecardtype.CardType = "MifarePid"
                            .CardAuthSetting.EnableCardTypeList.Add(enablecardtype)

                        ' LegicPid stores the stamp and length captured by its form.
                        Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeLegicPid
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "LegicPid"
                            .CardAuthSetting.CardActionSetting = "CardOnly"

                            'set security level
                            .BiometricAuthSetting.SecurityLevel = "3"


                            'set Pid information
                            .CardAuthSetting.CardAuthAttributeSetting.LegicPid.IdStamp = strIdStamp
                            ' strPidLength is stored exactly as the Legic form returned it.
                            .CardAuthSetting.CardAuthAttributeSetting.LegicPid.PidLength = strPidLength
                            'add enable cardtype
                            enablecardtype.CardType = "LegicPid"
                            .CardAuthSetting.EnableCardTypeList.Add(enablecardtype)

                        ' FelicaPrivate stores strConfigFile as loadable driver data. If either
                        ' dialog was cancelled, or an exception was caught, that value is the
                        ' empty string, and the trailing check then leaves it empty.
                        Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeFelicaPrivate
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "FelicaPrivate"
                            .CardAuthSetting.CardActionSetting = "CardOnly"

                            'set security level
                            .BiometricAuthSetting.SecurityLevel = "3"

                            'set loadable driver data
                            .CardAuthSetting.CardAuthAttributeSetting.FelicaPrivate.LoadableDriverData = strConfigFile

                            'add enable cardtype
                            enablecardtype.CardType = "FelicaPrivate"
                            .CardAuthSetting.EnableCardTypeList.Add(enablecardtype)

                        ' Android follows the plain card pattern. The EnableAndroid flag set at
                        ' the start is not touched by either the reset or this branch.
                        Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeAndroid
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "Android"
                            .CardAuthSetting.CardActionSetting = "CardOnly"

                            'set security level
                            .BiometricAuthSetting.SecurityLevel = "3"


                            enablecardtype.CardType = "Android"
                            .CardAuthSetting.EnableCardTypeList.Add(enablecardtype)

                        ' Select Case takes the first Case that matches, so this earlier Case
                        ' decides for CardTypeExtraCardType_116_Indala. It writes the same
                        ' "ExtraCardType_116" text as the numbered _116 case, but this choice
                        ' never opens the file dialog, so no config file is stored for it.
                        Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_116_Indala
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_116"
                            .CardAuthSetting.CardActionSetting = "CardOnly"

                            'set security level
                            .BiometricAuthSetting.SecurityLevel = "3"
                            enablecardtype.CardType = "ExtraCardType_116"
                            .CardAuthSetting.EnableCardTypeList.Add(enablecardtype)

                        ' Like the _116_Indala case, this writes "ExtraCardType_117" for a choice
                        ' that skips the file dialog. strConfigFile therefore stays empty here,
                        ' while the numbered _117 choice may carry a config file.
                        Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_117_Text
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_117"
                            .CardAuthSetting.CardActionSetting = "CardOnly"

                            'set security level
                            .BiometricAuthSetting.SecurityLevel = "3"
                            enablecardtype.CardType = "ExtraCardType_117"
                            .CardAuthSetting.EnableCardTypeList.Add(enablecardtype)

                        ' Each numbered ExtraCardType case writes a card type text equal to the
                        ' enum member name without its leading "CardType". For example,
                        ' CardTypeExtraCardType_100 gives "ExtraCardType_100". Any config file
                        ' chosen earlier is stored by the check after this Select Case.
                        Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_100
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_100"
                            .CardAuthSetting.CardActionSetting = "CardOnly"

                            'set security level
                            .BiometricAuthSetting.SecurityLevel = "3"
                            enablecardtype.CardType = "ExtraCardType_100"
                            .CardAuthSetting.EnableCardTypeList.Add(enablecardtype)


                        ' Adding or removing an ExtraCardType number means editing both this
                        ' Select Case and the file-dialog condition near the top. Missing one
                        ' leaves a choice that either opens the dialog without a case here, or has
                        ' a case here but never collects a config file.
                        Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_101
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_101"
                            .CardAuthSetting.CardActionSetting = "CardOnly"

                            'set security level
                            .BiometricAuthSetting.SecurityLevel = "3"
                            enablecardtype.CardType = "ExtraCardType_101"
                            .CardAuthSetting.EnableCardTypeList.Add(enablecardtype)


                        ' VB runs one Case and then leaves the Select, so there is no fall-through
                        ' between these near-identical branches. Each one must set all four values
                        ' and the enabled type itself.
                        Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_102
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_102"
                            .CardAuthSetting.CardActionSetting = "CardOnly"

                            'set security level
                            .BiometricAuthSetting.SecurityLevel = "3"
                            enablecardtype.CardType = "ExtraCardType_102"
                            .CardAuthSetting.EnableCardTypeList.Add(enablecardtype)


                        ' The security level "3" is written even for card-only methods, because
                        ' every branch assigns it.
                        Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_103
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_103"
                            .CardAuthSetting.CardActionSetting = "CardOnly"

                            'set security level
                            .BiometricAuthSetting.SecurityLevel = "3"
                            enablecardtype.CardType = "ExtraCardType_103"
                            .CardAuthSetting.EnableCardTypeList.Add(enablecardtype)


                        ' For a numbered ExtraCardType choice, strConfigFile was set only if the
                        ' user confirmed both the file dialog and the key form.
                        Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_104
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_104"
                            .CardAuthSetting.CardActionSetting = "CardOnly"

                            'set security level
                            .BiometricAuthSetting.SecurityLevel = "3"
                            enablecardtype.CardType = "ExtraCardType_104"
                            .CardAuthSetting.EnableCardTypeList.Add(enablecardtype)


                        ' The only enabled-type entry added for this choice is
                        ' "ExtraCardType_105", on the shared enablecardtype object.
                        Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_105
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_105"
                            .CardAuthSetting.CardActionSetting = "CardOnly"

                            'set security level
                            .BiometricAuthSetting.SecurityLevel = "3"
                            enablecardtype.CardType = "ExtraCardType_105"
                            .CardAuthSetting.EnableCardTypeList.Add(enablecardtype)


                        ' None of the AuthDataType cases further down names an ExtraCardType
                        ' value. Whether those cases act for this choice depends only on what
                        ' AuthDataType reports.
                        Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_106
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_106"
                            .CardAuthSetting.CardActionSetting = "CardOnly"

                            'set security level
                            .BiometricAuthSetting.SecurityLevel = "3"
                            enablecardtype.CardType = "ExtraCardType_106"
                            .CardAuthSetting.EnableCardTypeList.Add(enablecardtype)


                        ' CardActionSetting is "CardOnly" in every card branch, numbered or named.
                        Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_107
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_107"
                            .CardAuthSetting.CardActionSetting = "CardOnly"

                            'set security level
                            .BiometricAuthSetting.SecurityLevel = "3"
                            enablecardtype.CardType = "ExtraCardType_107"
                            .CardAuthSetting.EnableCardTypeList.Add(enablecardtype)


                        ' The pattern stays the same whatever the number. The only difference
                        ' between neighbouring cases is the digits in both text assignments.
                        Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_108
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_108"
                            .CardAuthSetting.CardActionSetting = "CardOnly"

                            'set security level
                            .BiometricAuthSetting.SecurityLevel = "3"
                            enablecardtype.CardType = "ExtraCardType_108"
                            .CardAuthSetting.EnableCardTypeList.Add(enablecardtype)


                        ' If the CardType text and the enabled-type text differed here, the two
                        ' fields written in this branch would disagree. Both use
                        ' "ExtraCardType_109".
                        Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_109
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_109"
                            .CardAuthSetting.CardActionSetting = "CardOnly"

                            'set security level
                            .BiometricAuthSetting.SecurityLevel = "3"
                            enablecardtype.CardType = "ExtraCardType_109"
                            .CardAuthSetting.EnableCardTypeList.Add(enablecardtype)


                        ' The enum member name and the stored text share the same three digits,
                        ' which makes it easy to check each branch against the dialog condition.
                        Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_110
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_110"
                            .CardAuthSetting.CardActionSetting = "CardOnly"

                            'set security level
                            .BiometricAuthSetting.SecurityLevel = "3"
                            enablecardtype.CardType = "ExtraCardType_110"
                            .CardAuthSetting.EnableCardTypeList.Add(enablecardtype)


                        ' As in the other numbered cases, no per-card attribute such as PID or ID
                        ' length is written.
                        Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_111
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_111"
                            .CardAuthSetting.CardActionSetting = "CardOnly"

                            'set security level
                            .BiometricAuthSetting.SecurityLevel = "3"
                            enablecardtype.CardType = "ExtraCardType_111"
                            .CardAuthSetting.EnableCardTypeList.Add(enablecardtype)


                        ' This choice also went through the file dialog step, because _112 is
                        ' listed in the condition near the top.
                        Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_112
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_112"
                            .CardAuthSetting.CardActionSetting = "CardOnly"

                            'set security level
                            .BiometricAuthSetting.SecurityLevel = "3"
                            enablecardtype.CardType = "ExtraCardType_112"
                            .CardAuthSetting.EnableCardTypeList.Add(enablecardtype)


                        ' The enablecardtype object added here is the same instance any other
                        ' branch would have used. Only one branch runs, so it is never added
                        ' twice.
                        Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_113
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_113"
                            .CardAuthSetting.CardActionSetting = "CardOnly"

                            'set security level
                            .BiometricAuthSetting.SecurityLevel = "3"
                            enablecardtype.CardType = "ExtraCardType_113"
                            .CardAuthSetting.EnableCardTypeList.Add(enablecardtype)


                        ' For example, choosing CardTypeExtraCardType_114 with a confirmed key
                        ' form stores "ExtraCardType_114" as the card type and the key form's
                        ' config text as loadable driver data.
                        Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_114
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_114"
                            .CardAuthSetting.CardActionSetting = "CardOnly"

                            'set security level
                            .BiometricAuthSetting.SecurityLevel = "3"
                            enablecardtype.CardType = "ExtraCardType_114"
                            .CardAuthSetting.EnableCardTypeList.Add(enablecardtype)


                        ' If the user cancelled either dialog for this choice, the card type is
                        ' still written but the loadable driver data keeps whatever value the
                        ' object already held.
                        Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_115
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_115"
                            .CardAuthSetting.CardActionSetting = "CardOnly"

                            'set security level
                            .BiometricAuthSetting.SecurityLevel = "3"
                            enablecardtype.CardType = "ExtraCardType_115"
                            .CardAuthSetting.EnableCardTypeList.Add(enablecardtype)


                        ' This is the numbered _116 case. It is reached only when AuthSetting
                        ' equals CardTypeExtraCardType_116, because the _116_Indala case placed
                        ' earlier already handled its own value.
                        Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_116
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_116"
                            .CardAuthSetting.CardActionSetting = "CardOnly"

                            'set security level
                            .BiometricAuthSetting.SecurityLevel = "3"
                            enablecardtype.CardType = "ExtraCardType_116"
                            .CardAuthSetting.EnableCardTypeList.Add(enablecardtype)


                        ' This numbered _117 case is the one that can carry a config file. The
                        ' _117_Text case placed earlier writes the same texts without one.
                        Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_117
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_117"
                            .CardAuthSetting.CardActionSetting = "CardOnly"

                            'set security level
                            .BiometricAuthSetting.SecurityLevel = "3"
                            enablecardtype.CardType = "ExtraCardType_117"
                            .CardAuthSetting.EnableCardTypeList.Add(enablecardtype)


                        ' From here to _255 the cases differ only in their digits. Each one still
                        ' ends by adding the shared enablecardtype object.
                        Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_118
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_118"
                            .CardAuthSetting.CardActionSetting = "CardOnly"

                            'set security level
                            .BiometricAuthSetting.SecurityLevel = "3"
                            enablecardtype.CardType = "ExtraCardType_118"
                            .CardAuthSetting.EnableCardTypeList.Add(enablecardtype)


                        Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_119
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_119"
                            .CardAuthSetting.CardActionSetting = "CardOnly"

                            'set security level
                            .BiometricAuthSetting.SecurityLevel = "3"
                            enablecardtype.CardType = "ExtraCardType_119"
                            .CardAuthSetting.EnableCardTypeList.Add(enablecardtype)


                        ' For example, the _120 case writes "ExtraCardType_120" twice, once as
                        ' CardType and once on the enabled-type entry.
                        Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_120
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_120"
                            .CardAuthSetting.CardActionSetting = "CardOnly"

                            'set security level
                            .BiometricAuthSetting.SecurityLevel = "3"
                            enablecardtype.CardType = "ExtraCardType_120"
                            .CardAuthSetting.EnableCardTypeList.Add(enablecardtype)


                        Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_121
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_121"
                            .CardAuthSetting.CardActionSetting = "CardOnly"

                            'set security level
                            .BiometricAuthSetting.SecurityLevel = "3"
                            enablecardtype.CardType = "ExtraCardType_121"
                            .CardAuthSetting.EnableCardTypeList.Add(enablecardtype)


                        ' As with every numbered case, DeviceAuthMethod is "CardAuth" rather than
                        ' "None" or "BiometricAuth".
                        Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_122
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_122"
                            .CardAuthSetting.CardActionSetting = "CardOnly"

                            'set security level
                            .BiometricAuthSetting.SecurityLevel = "3"
                            enablecardtype.CardType = "ExtraCardType_122"
                            .CardAuthSetting.EnableCardTypeList.Add(enablecardtype)


                        Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_123
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_123"
                            .CardAuthSetting.CardActionSetting = "CardOnly"

                            'set security level
                            .BiometricAuthSetting.SecurityLevel = "3"
                            enablecardtype.CardType = "ExtraCardType_123"
                            .CardAuthSetting.EnableCardTypeList.Add(enablecardtype)


                        ' This case keeps IsPrinterJobStoreMode at the False set before the
                        ' Select, as every card branch does.
                        Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_124
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_124"
                            .CardAuthSetting.CardActionSetting = "CardOnly"

                            'set security level
                            .BiometricAuthSetting.SecurityLevel = "3"
                            enablecardtype.CardType = "ExtraCardType_124"
                            .CardAuthSetting.EnableCardTypeList.Add(enablecardtype)


                        Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_125
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_125"
                            .CardAuthSetting.CardActionSetting = "CardOnly"

                            'set security level
                            .BiometricAuthSetting.SecurityLevel = "3"
                            enablecardtype.CardType = "ExtraCardType_125"
                            .CardAuthSetting.EnableCardTypeList.Add(enablecardtype)


                        ' Security level "3" here matches the value written by every other branch,
                        ' so that field does not depend on AuthSetting.
                        Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_126
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_126"
                            .CardAuthSetting.CardActionSetting = "CardOnly"

                            'set security level
                            .BiometricAuthSetting.SecurityLevel = "3"
                            enablecardtype.CardType = "ExtraCardType_126"
                            .CardAuthSetting.EnableCardTypeList.Add(enablecardtype)


                        Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_127
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_127"
                            .CardAuthSetting.CardActionSetting = "CardOnly"

                            'set security level
                            .BiometricAuthSetting.SecurityLevel = "3"
                            enablecardtype.CardType = "ExtraCardType_127"
                            .CardAuthSetting.EnableCardTypeList.Add(enablecardtype)


                        ' CardType "ExtraCardType_128" is stored as text. Nothing in this method
                        ' turns the number back into an integer.
                        Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_128
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_128"
                            .CardAuthSetting.CardActionSetting = "CardOnly"

                            'set security level
                            .BiometricAuthSetting.SecurityLevel = "3"
                            enablecardtype.CardType = "ExtraCardType_128"
                            .CardAuthSetting.EnableCardTypeList.Add(enablecardtype)


                        Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_129
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_129"
                            .CardAuthSetting.CardActionSetting = "CardOnly"

                            'set security level
                            .BiometricAuthSetting.SecurityLevel = "3"
                            enablecardtype.CardType = "ExtraCardType_129"
                            .CardAuthSetting.EnableCardTypeList.Add(enablecardtype)


                        ' The biometric fields other than SecurityLevel are not written for this
                        ' or any other card choice.
                        Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_130
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_130"
                            .CardAuthSetting.CardActionSetting = "CardOnly"

                            'set security level
                            .BiometricAuthSetting.SecurityLevel = "3"
                            enablecardtype.CardType = "ExtraCardType_130"
                            .CardAuthSetting.EnableCardTypeList.Add(enablecardtype)


                        Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_131
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_131"
                            .CardAuthSetting.CardActionSetting = "CardOnly"

                            'set security level
                            .BiometricAuthSetting.SecurityLevel = "3"
                            enablecardtype.CardType = "ExtraCardType_131"
                            .CardAuthSetting.EnableCardTypeList.Add(enablecardtype)


                        ' For _132, an exception raised inside the key-form step leaves
                        ' strConfigFile empty. The card type is still stored.
                        Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_132
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_132"
                            .CardAuthSetting.CardActionSetting = "CardOnly"

                            'set security level
                            .BiometricAuthSetting.SecurityLevel = "3"
                            enablecardtype.CardType = "ExtraCardType_132"
                            .CardAuthSetting.EnableCardTypeList.Add(enablecardtype)


                        Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_133
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_133"
                            .CardAuthSetting.CardActionSetting = "CardOnly"

                            'set security level
                            .BiometricAuthSetting.SecurityLevel = "3"
                            enablecardtype.CardType = "ExtraCardType_133"
                            .CardAuthSetting.EnableCardTypeList.Add(enablecardtype)


                        ' The Select Case does not check that the file dialog actually ran for
                        ' this choice. The trailing check only looks at whether strConfigFile is
                        ' empty.
                        Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_134
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_134"
                            .CardAuthSetting.CardActionSetting = "CardOnly"

                            'set security level
                            .BiometricAuthSetting.SecurityLevel = "3"
                            enablecardtype.CardType = "ExtraCardType_134"
                            .CardAuthSetting.EnableCardTypeList.Add(enablecardtype)


                        Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_135
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_135"
                            .CardAuthSetting.CardActionSetting = "CardOnly"

                            'set security level
                            .BiometricAuthSetting.SecurityLevel = "3"
                            enablecardtype.CardType = "ExtraCardType_135"
                            .CardAuthSetting.EnableCardTypeList.Add(enablecardtype)


                        ' EnableCardTypeList gets one entry for this choice, the shared object
                        ' carrying "ExtraCardType_136".
                        Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_136
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_136"
                            .CardAuthSetting.CardActionSetting = "CardOnly"

                            'set security level
                            .BiometricAuthSetting.SecurityLevel = "3"
                            enablecardtype.CardType = "ExtraCardType_136"
                            .CardAuthSetting.EnableCardTypeList.Add(enablecardtype)


                        Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_137
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_137"
                            .CardAuthSetting.CardActionSetting = "CardOnly"

                            'set security level
                            .BiometricAuthSetting.SecurityLevel = "3"
                            enablecardtype.CardType = "ExtraCardType_137"
                            .CardAuthSetting.EnableCardTypeList.Add(enablecardtype)


                        ' For _138, the writes here do not depend on the order of these cases,
                        ' because a matching Case runs alone.
                        Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_138
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_138"
                            .CardAuthSetting.CardActionSetting = "CardOnly"

                            'set security level
                            .BiometricAuthSetting.SecurityLevel = "3"
                            enablecardtype.CardType = "ExtraCardType_138"
                            .CardAuthSetting.EnableCardTypeList.Add(enablecardtype)


                        Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_139
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_139"
                            .CardAuthSetting.CardActionSetting = "CardOnly"

                            'set security level
                            .BiometricAuthSetting.SecurityLevel = "3"
                            enablecardtype.CardType = "ExtraCardType_139"
                            .CardAuthSetting.EnableCardTypeList.Add(enablecardtype)


                        ' Reaching this case means the file dialog step was offered, since _140
                        ' falls inside the 100 to 255 range of the dialog condition.
                        Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_140
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_140"
                            .CardAuthSetting.CardActionSetting = "CardOnly"

                            'set security level
                            .BiometricAuthSetting.SecurityLevel = "3"
                            enablecardtype.CardType = "ExtraCardType_140"
                            .CardAuthSetting.EnableCardTypeList.Add(enablecardtype)


                        Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_141
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_141"
                            .CardAuthSetting.CardActionSetting = "CardOnly"

                            'set security level
                            .BiometricAuthSetting.SecurityLevel = "3"
                            enablecardtype.CardType = "ExtraCardType_141"
                            .CardAuthSetting.EnableCardTypeList.Add(enablecardtype)


                        ' The digits in the case label and in both texts must all be 142. A typo
                        ' in one text would store a card type with no matching enum value.
                        Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_142
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_142"
                            .CardAuthSetting.CardActionSetting = "CardOnly"

                            'set security level
                            .BiometricAuthSetting.SecurityLevel = "3"
                            enablecardtype.CardType = "ExtraCardType_142"
                            .CardAuthSetting.EnableCardTypeList.Add(enablecardtype)


                        Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_143
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_143"
                            .CardAuthSetting.CardActionSetting = "CardOnly"

                            'set security level
                            .BiometricAuthSetting.SecurityLevel = "3"
                            enablecardtype.CardType = "ExtraCardType_143"
                            .CardAuthSetting.EnableCardTypeList.Add(enablecardtype)


                        ' As with the others, the branch writes four fields on AuthDeviceSetting
                        ' and one entry in EnableCardTypeList.
                        Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_144
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_144"
                            .CardAuthSetting.CardActionSetting = "CardOnly"

                            'set security level
                            .BiometricAuthSetting.SecurityLevel = "3"
                            enablecardtype.CardType = "ExtraCardType_144"
                            .CardAuthSetting.EnableCardTypeList.Add(enablecardtype)


                        Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_145
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_145"
                            .CardAuthSetting.CardActionSetting = "CardOnly"

                            'set security level
                            .BiometricAuthSetting.SecurityLevel = "3"
                            enablecardtype.CardType = "ExtraCardType_145"
                            .CardAuthSetting.EnableCardTypeList.Add(enablecardtype)


                        ' For _146, the loading-option flags stay as the reset block left them
                        ' unless the AuthDataType Select Case below changes them.
                        Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_146
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_146"
                            .CardAuthSetting.CardActionSetting = "CardOnly"

                            'set security level
                            .BiometricAuthSetting.SecurityLevel = "3"
                            enablecardtype.CardType = "ExtraCardType_146"
                            .CardAuthSetting.EnableCardTypeList.Add(enablecardtype)


                        Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_147
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_147"
                            .CardAuthSetting.CardActionSetting = "CardOnly"

                            'set security level
                            .BiometricAuthSetting.SecurityLevel = "3"
                            enablecardtype.CardType = "ExtraCardType_147"
                            .CardAuthSetting.EnableCardTypeList.Add(enablecardtype)


                        ' This branch is identical in shape to _100, apart from the digits 148.
                        Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_148
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_148"
                            .CardAuthSetting.CardActionSetting = "CardOnly"

                            'set security level
                            .BiometricAuthSetting.SecurityLevel = "3"
                            enablecardtype.CardType = "ExtraCardType_148"
                            .CardAuthSetting.EnableCardTypeList.Add(enablecardtype)


                        Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_149
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_149"
                            .CardAuthSetting.CardActionSetting = "CardOnly"

                            'set security level
                            .BiometricAuthSetting.SecurityLevel = "3"
                            enablecardtype.CardType = "ExtraCardType_149"
                            .CardAuthSetting.EnableCardTypeList.Add(enablecardtype)


                        ' For example, _150 combined with a cancelled file dialog stores
                        ' "ExtraCardType_150", an enabled-type entry and no loadable driver data.
                        Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_150
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_150"
                            .CardAuthSetting.CardActionSetting = "CardOnly"

                            'set security level
                            .BiometricAuthSetting.SecurityLevel = "3"
                            enablecardtype.CardType = "ExtraCardType_150"
                            .CardAuthSetting.EnableCardTypeList.Add(enablecardtype)


                        Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_151
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_151"
                            .CardAuthSetting.CardActionSetting = "CardOnly"

                            'set security level
                            .BiometricAuthSetting.SecurityLevel = "3"
                            enablecardtype.CardType = "ExtraCardType_151"
                            .CardAuthSetting.EnableCardTypeList.Add(enablecardtype)


                        ' The CardType text is compared by nothing else in this method. It is
                        ' simply stored on the returned object.
                        Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_152
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_152"
                            .CardAuthSetting.CardActionSetting = "CardOnly"

                            'set security level
                            .BiometricAuthSetting.SecurityLevel = "3"
                            enablecardtype.CardType = "ExtraCardType_152"
                            .CardAuthSetting.EnableCardTypeList.Add(enablecardtype)


                        Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_153
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_153"
                            .CardAuthSetting.CardActionSetting = "CardOnly"

                            'set security level
                            .BiometricAuthSetting.SecurityLevel = "3"
                            enablecardtype.CardType = "ExtraCardType_153"
                            .CardAuthSetting.EnableCardTypeList.Add(enablecardtype)


                        ' The number 154 appears three times here: in the Case label and in both
                        ' text assignments.
                        Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_154
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_154"
                            .CardAuthSetting.CardActionSetting = "CardOnly"

                            'set security level
                            .BiometricAuthSetting.SecurityLevel = "3"
                            enablecardtype.CardType = "ExtraCardType_154"
                            .CardAuthSetting.EnableCardTypeList.Add(enablecardtype)


                        Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_155
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_155"
                            .CardAuthSetting.CardActionSetting = "CardOnly"

                            'set security level
                            .BiometricAuthSetting.SecurityLevel = "3"
                            enablecardtype.CardType = "ExtraCardType_155"
                            .CardAuthSetting.EnableCardTypeList.Add(enablecardtype)


                        ' No PID or ID-length local is read in this or any other numbered case.
                        Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_156
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_156"
                            .CardAuthSetting.CardActionSetting = "CardOnly"

                            'set security level
                            .BiometricAuthSetting.SecurityLevel = "3"
                            enablecardtype.CardType = "ExtraCardType_156"
                            .CardAuthSetting.EnableCardTypeList.Add(enablecardtype)


                        Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_157
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_157"
                            .CardAuthSetting.CardActionSetting = "CardOnly"

                            'set security level
                            .BiometricAuthSetting.SecurityLevel = "3"
                            enablecardtype.CardType = "ExtraCardType_157"
                            .CardAuthSetting.EnableCardTypeList.Add(enablecardtype)


                        ' A new number at the end of this run needs the same five writes, plus an
                        ' entry in the dialog condition near the top.
                        Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_158
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_158"
                            .CardAuthSetting.CardActionSetting = "CardOnly"

                            'set security level
                            .BiometricAuthSetting.SecurityLevel = "3"
                            enablecardtype.CardType = "ExtraCardType_158"
                            .CardAuthSetting.EnableCardTypeList.Add(enablecardtype)


                        Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_159
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_159"
                            .CardAuthSetting.CardActionSetting = "CardOnly"

                            'set security level
                            .BiometricAuthSetting.SecurityLevel = "3"
                            enablecardtype.CardType = "ExtraCardType_159"
                            .CardAuthSetting.EnableCardTypeList.Add(enablecardtype)


                        ' For _160, the result is independent of SipFaxType, which is applied only
                        ' in the last Select Case.
                        Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_160
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_160"
                            .CardAuthSetting.CardActionSetting = "CardOnly"

                            'set security level
                            .BiometricAuthSetting.SecurityLevel = "3"
                            enablecardtype.CardType = "ExtraCardType_160"
                            .CardAuthSetting.EnableCardTypeList.Add(enablecardtype)


                        Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_161
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_161"
                            .CardAuthSetting.CardActionSetting = "CardOnly"

                            'set security level
                            .BiometricAuthSetting.SecurityLevel = "3"
                            enablecardtype.CardType = "ExtraCardType_161"
                            .CardAuthSetting.EnableCardTypeList.Add(enablecardtype)


                        ' As in every card branch, the enabled-type text is set just before the
                        ' shared object is added.
                        Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_162
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_162"
                            .CardAuthSetting.CardActionSetting = "CardOnly"

                            'set security level
                            .BiometricAuthSetting.SecurityLevel = "3"
                            enablecardtype.CardType = "ExtraCardType_162"
                            .CardAuthSetting.EnableCardTypeList.Add(enablecardtype)


                        Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_163
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_163"
                            .CardAuthSetting.CardActionSetting = "CardOnly"

                            'set security level
                            .BiometricAuthSetting.SecurityLevel = "3"
                            enablecardtype.CardType = "ExtraCardType_163"
                            .CardAuthSetting.EnableCardTypeList.Add(enablecardtype)


                        ' This branch runs at most once per call, since AuthSetting holds a single
                        ' value.
                        Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_164
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_164"
                            .CardAuthSetting.CardActionSetting = "CardOnly"

                            'set security level
                            .BiometricAuthSetting.SecurityLevel = "3"
                            enablecardtype.CardType = "ExtraCardType_164"
                            .CardAuthSetting.EnableCardTypeList.Add(enablecardtype)


                        Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_165
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_165"
                            .CardAuthSetting.CardActionSetting = "CardOnly"

                            'set security level
                            .BiometricAuthSetting.SecurityLevel = "3"
                            enablecardtype.CardType = "ExtraCardType_165"
                            .CardAuthSetting.EnableCardTypeList.Add(enablecardtype)


                        ' The number 166 is carried only inside the two texts and the case label.
                        ' No arithmetic uses it.
                        Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_166
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_166"
                            .CardAuthSetting.CardActionSetting = "CardOnly"

                            'set security level
                            .BiometricAuthSetting.SecurityLevel = "3"
                            enablecardtype.CardType = "ExtraCardType_166"
                            .CardAuthSetting.EnableCardTypeList.Add(enablecardtype)


                        Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_167
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_167"
                            .CardAuthSetting.CardActionSetting = "CardOnly"

                            'set security level
                            .BiometricAuthSetting.SecurityLevel = "3"
                            enablecardtype.CardType = "ExtraCardType_167"
                            .CardAuthSetting.EnableCardTypeList.Add(enablecardtype)


                        ' For _168, the earlier flags set True at the start have already been
                        ' reset by the time this branch runs.
                        Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_168
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_168"
                            .CardAuthSetting.CardActionSetting = "CardOnly"

                            'set security level
                            .BiometricAuthSetting.SecurityLevel = "3"
                            enablecardtype.CardType = "ExtraCardType_168"
                            .CardAuthSetting.EnableCardTypeList.Add(enablecardtype)


                        Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_169
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_169"
                            .CardAuthSetting.CardActionSetting = "CardOnly"

                            'set security level
                            .BiometricAuthSetting.SecurityLevel = "3"
                            enablecardtype.CardType = "ExtraCardType_169"
                            .CardAuthSetting.EnableCardTypeList.Add(enablecardtype)


                        ' Like its neighbours, this case writes nothing to the HidIClass, LegicPid
                        ' or MifarePid attribute settings.
                        Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_170
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_170"
                            .CardAuthSetting.CardActionSetting = "CardOnly"

                            'set security level
                            .BiometricAuthSetting.SecurityLevel = "3"
                            enablecardtype.CardType = "ExtraCardType_170"
                            .CardAuthSetting.EnableCardTypeList.Add(enablecardtype)


                        Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_171
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_171"
                            .CardAuthSetting.CardActionSetting = "CardOnly"

                            'set security level
                            .BiometricAuthSetting.SecurityLevel = "3"
                            enablecardtype.CardType = "ExtraCardType_171"
                            .CardAuthSetting.EnableCardTypeList.Add(enablecardtype)


                        ' For example, CardTypeExtraCardType_172 yields DeviceAuthMethod
                        ' "CardAuth" and CardType "ExtraCardType_172".
                        Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_172
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_172"
                            .CardAuthSetting.CardActionSetting = "CardOnly"

                            'set security level
                            .BiometricAuthSetting.SecurityLevel = "3"
                            enablecardtype.CardType = "ExtraCardType_172"
                            .CardAuthSetting.EnableCardTypeList.Add(enablecardtype)


                        Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_173
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_173"
                            .CardAuthSetting.CardActionSetting = "CardOnly"

                            'set security level
                            .BiometricAuthSetting.SecurityLevel = "3"
                            enablecardtype.CardType = "ExtraCardType_173"
                            .CardAuthSetting.EnableCardTypeList.Add(enablecardtype)


                        ' A cancelled key form for _174 still leaves this branch fully applied,
                        ' because the branch does not read any dialog result.
                        Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_174
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_174"
                            .CardAuthSetting.CardActionSetting = "CardOnly"

                            'set security level
                            .BiometricAuthSetting.SecurityLevel = "3"
                            enablecardtype.CardType = "ExtraCardType_174"
                            .CardAuthSetting.EnableCardTypeList.Add(enablecardtype)


                        Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_175
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_175"
                            .CardAuthSetting.CardActionSetting = "CardOnly"

                            'set security level
                            .BiometricAuthSetting.SecurityLevel = "3"
                            enablecardtype.CardType = "ExtraCardType_175"
                            .CardAuthSetting.EnableCardTypeList.Add(enablecardtype)


                        ' As with every numbered value, this choice was listed in the file-dialog
                        ' condition, so the user was asked for a file.
                        Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_176
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_176"
                            .CardAuthSetting.CardActionSetting = "CardOnly"

                            'set security level
                            .BiometricAuthSetting.SecurityLevel = "3"
                            enablecardtype.CardType = "ExtraCardType_176"
                            .CardAuthSetting.EnableCardTypeList.Add(enablecardtype)


                        Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_177
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_177"
                            .CardAuthSetting.CardActionSetting = "CardOnly"

                            'set security level
                            .BiometricAuthSetting.SecurityLevel = "3"
                            enablecardtype.CardType = "ExtraCardType_177"
                            .CardAuthSetting.EnableCardTypeList.Add(enablecardtype)


                        ' The enabled-type entry carries the same "ExtraCardType_178" text as
                        ' CardType.
                        Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_178
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_178"
                            .CardAuthSetting.CardActionSetting = "CardOnly"

                            'set security level
                            .BiometricAuthSetting.SecurityLevel = "3"
                            enablecardtype.CardType = "ExtraCardType_178"
                            .CardAuthSetting.EnableCardTypeList.Add(enablecardtype)


                        Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_179
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_179"
                            .CardAuthSetting.CardActionSetting = "CardOnly"

                            'set security level
                            .BiometricAuthSetting.SecurityLevel = "3"
                            enablecardtype.CardType = "ExtraCardType_179"
                            .CardAuthSetting.EnableCardTypeList.Add(enablecardtype)


                        ' For _180, the stored config text, if any, is written only after End
                        ' Select, outside this branch.
                        Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_180
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_180"
                            .CardAuthSetting.CardActionSetting = "CardOnly"

                            'set security level
                            .BiometricAuthSetting.SecurityLevel = "3"
                            enablecardtype.CardType = "ExtraCardType_180"
                            .CardAuthSetting.EnableCardTypeList.Add(enablecardtype)


                        Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_181
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_181"
                            .CardAuthSetting.CardActionSetting = "CardOnly"

                            'set security level
                            .BiometricAuthSetting.SecurityLevel = "3"
                            enablecardtype.CardType = "ExtraCardType_181"
                            .CardAuthSetting.EnableCardTypeList.Add(enablecardtype)


                        ' The shape is unchanged from _100. Only the digits 182 distinguish it.
                        Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_182
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_182"
                            .CardAuthSetting.CardActionSetting = "CardOnly"

                            'set security level
                            .BiometricAuthSetting.SecurityLevel = "3"
                            enablecardtype.CardType = "ExtraCardType_182"
                            .CardAuthSetting.EnableCardTypeList.Add(enablecardtype)


                        Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_183
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_183"
                            .CardAuthSetting.CardActionSetting = "CardOnly"

                            'set security level
                            .BiometricAuthSetting.SecurityLevel = "3"
                            enablecardtype.CardType = "ExtraCardType_183"
                            .CardAuthSetting.EnableCardTypeList.Add(enablecardtype)


                        ' For _184, CardActionSetting "CardOnly" is written just as in the named
                        ' card branches.
                        Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_184
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_184"
                            .CardAuthSetting.CardActionSetting = "CardOnly"

                            'set security level
                            .BiometricAuthSetting.SecurityLevel = "3"
                            enablecardtype.CardType = "ExtraCardType_184"
                            .CardAuthSetting.EnableCardTypeList.Add(enablecardtype)


                        Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_185
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_185"
                            .CardAuthSetting.CardActionSetting = "CardOnly"

                            'set security level
                            .BiometricAuthSetting.SecurityLevel = "3"
                            enablecardtype.CardType = "ExtraCardType_185"
                            .CardAuthSetting.EnableCardTypeList.Add(enablecardtype)


                        ' Any edit to the common pattern, such as a new field, must be repeated in
                        ' every numbered case, because no shared helper is used.
                        Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_186
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_186"
                            .CardAuthSetting.CardActionSetting = "CardOnly"

                            'set security level
                            .BiometricAuthSetting.SecurityLevel = "3"
                            enablecardtype.CardType = "ExtraCardType_186"
                            .CardAuthSetting.EnableCardTypeList.Add(enablecardtype)


                        Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_187
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_187"
                            .CardAuthSetting.CardActionSetting = "CardOnly"

                            'set security level
                            .BiometricAuthSetting.SecurityLevel = "3"
                            enablecardtype.CardType = "ExtraCardType_187"
                            .CardAuthSetting.EnableCardTypeList.Add(enablecardtype)


                        ' The number 188 ties this case to the matching entry in the dialog
                        ' condition near the top.
                        Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_188
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_188"
                            .CardAuthSetting.CardActionSetting = "CardOnly"

                            'set security level
                            .BiometricAuthSetting.SecurityLevel = "3"
                            enablecardtype.CardType = "ExtraCardType_188"
                            .CardAuthSetting.EnableCardTypeList.Add(enablecardtype)


                        Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_189
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_189"
                            .CardAuthSetting.CardActionSetting = "CardOnly"

                            'set security level
                            .BiometricAuthSetting.SecurityLevel = "3"
                            enablecardtype.CardType = "ExtraCardType_189"
                            .CardAuthSetting.EnableCardTypeList.Add(enablecardtype)


                        ' For _190, SecurityLevel "3" is written as text, like every other branch.
                        Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_190
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_190"
                            .CardAuthSetting.CardActionSetting = "CardOnly"

                            'set security level
                            .BiometricAuthSetting.SecurityLevel = "3"
                            enablecardtype.CardType = "ExtraCardType_190"
                            .CardAuthSetting.EnableCardTypeList.Add(enablecardtype)


                        Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_191
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_191"
                            .CardAuthSetting.CardActionSetting = "CardOnly"

                            'set security level
                            .BiometricAuthSetting.SecurityLevel = "3"
                            enablecardtype.CardType = "ExtraCardType_191"
                            .CardAuthSetting.EnableCardTypeList.Add(enablecardtype)


                        ' This case adds exactly one enabled type, "ExtraCardType_192".
                        Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_192
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_192"
                            .CardAuthSetting.CardActionSetting = "CardOnly"

                            'set security level
                            .BiometricAuthSetting.SecurityLevel = "3"
                            enablecardtype.CardType = "ExtraCardType_192"
                            .CardAuthSetting.EnableCardTypeList.Add(enablecardtype)


                        Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_193
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_193"
                            .CardAuthSetting.CardActionSetting = "CardOnly"

                            'set security level
                            .BiometricAuthSetting.SecurityLevel = "3"
                            enablecardtype.CardType = "ExtraCardType_193"
                            .CardAuthSetting.EnableCardTypeList.Add(enablecardtype)


                        ' As elsewhere, IsPrinterJobStoreMode stays False for this card choice.
                        Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_194
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_194"
                            .CardAuthSetting.CardActionSetting = "CardOnly"

                            'set security level
                            .BiometricAuthSetting.SecurityLevel = "3"
                            enablecardtype.CardType = "ExtraCardType_194"
                            .CardAuthSetting.EnableCardTypeList.Add(enablecardtype)


                        Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_195
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_195"
                            .CardAuthSetting.CardActionSetting = "CardOnly"

                            'set security level
                            .BiometricAuthSetting.SecurityLevel = "3"
                            enablecardtype.CardType = "ExtraCardType_195"
                            .CardAuthSetting.EnableCardTypeList.Add(enablecardtype)


                        ' For _196, nothing here depends on the Mifare, Legic or HID iClass
                        ' locals, which keep their initial values.
                        Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_196
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_196"
                            .CardAuthSetting.CardActionSetting = "CardOnly"

                            'set security level
                            .BiometricAuthSetting.SecurityLevel = "3"
                            enablecardtype.CardType = "ExtraCardType_196"
                            .CardAuthSetting.EnableCardTypeList.Add(enablecardtype)


                        Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_197
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_197"
                            .CardAuthSetting.CardActionSetting = "CardOnly"

                            'set security level
                            .BiometricAuthSetting.SecurityLevel = "3"
                            enablecardtype.CardType = "ExtraCardType_197"
                            .CardAuthSetting.EnableCardTypeList.Add(enablecardtype)


                        ' The texts written here are fixed; none is built from the enum value at
                        ' run time.
                        Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_198
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_198"
                            .CardAuthSetting.CardActionSetting = "CardOnly"

                            'set security level
                            .BiometricAuthSetting.SecurityLevel = "3"
                            enablecardtype.CardType = "ExtraCardType_198"
                            .CardAuthSetting.EnableCardTypeList.Add(enablecardtype)


                        Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_199
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_199"
                            .CardAuthSetting.CardActionSetting = "CardOnly"

                            'set security level
                            .BiometricAuthSetting.SecurityLevel = "3"
                            enablecardtype.CardType = "ExtraCardType_199"
                            .CardAuthSetting.EnableCardTypeList.Add(enablecardtype)


                        ' For example, _200 gives both CardType and the enabled type the text
                        ' "ExtraCardType_200".
                        Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_200
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_200"
                            .CardAuthSetting.CardActionSetting = "CardOnly"

                            'set security level
                            .BiometricAuthSetting.SecurityLevel = "3"
                            enablecardtype.CardType = "ExtraCardType_200"
                            .CardAuthSetting.EnableCardTypeList.Add(enablecardtype)


                        Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_201
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_201"
                            .CardAuthSetting.CardActionSetting = "CardOnly"

                            'set security level
                            .BiometricAuthSetting.SecurityLevel = "3"
                            enablecardtype.CardType = "ExtraCardType_201"
                            .CardAuthSetting.EnableCardTypeList.Add(enablecardtype)


                        ' If the user entered a config for _202, it reaches the returned object
                        ' only through the check after End Select.
                        Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_202
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_202"
                            .CardAuthSetting.CardActionSetting = "CardOnly"

                            'set security level
                            .BiometricAuthSetting.SecurityLevel = "3"
                            enablecardtype.CardType = "ExtraCardType_202"
                            .CardAuthSetting.EnableCardTypeList.Add(enablecardtype)


                        Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_203
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_203"
                            .CardAuthSetting.CardActionSetting = "CardOnly"

                            'set security level
                            .BiometricAuthSetting.SecurityLevel = "3"
                            enablecardtype.CardType = "ExtraCardType_203"
                            .CardAuthSetting.EnableCardTypeList.Add(enablecardtype)


                        ' This branch leaves the biometric device type empty, as set before the
                        ' Select.
                        Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_204
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_204"
                            .CardAuthSetting.CardActionSetting = "CardOnly"

                            'set security level
                            .BiometricAuthSetting.SecurityLevel = "3"
                            enablecardtype.CardType = "ExtraCardType_204"
                            .CardAuthSetting.EnableCardTypeList.Add(enablecardtype)


                        Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_205
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_205"
                            .CardAuthSetting.CardActionSetting = "CardOnly"

                            'set security level
                            .BiometricAuthSetting.SecurityLevel = "3"
                            enablecardtype.CardType = "ExtraCardType_205"
                            .CardAuthSetting.EnableCardTypeList.Add(enablecardtype)


                        ' The number 206 appears in the label and in both texts, as in every
                        ' numbered case.
                        Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_206
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_206"
                            .CardAuthSetting.CardActionSetting = "CardOnly"

                            'set security level
                            .BiometricAuthSetting.SecurityLevel = "3"
                            enablecardtype.CardType = "ExtraCardType_206"
                            .CardAuthSetting.EnableCardTypeList.Add(enablecardtype)


                        Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_207
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_207"
                            .CardAuthSetting.CardActionSetting = "CardOnly"

                            'set security level
                            .BiometricAuthSetting.SecurityLevel = "3"
                            enablecardtype.CardType = "ExtraCardType_207"
                            .CardAuthSetting.EnableCardTypeList.Add(enablecardtype)


                        ' For _208, the loading-option state afterward depends only on the
                        ' AuthDataType Select Case below.
                        Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_208
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_208"
                            .CardAuthSetting.CardActionSetting = "CardOnly"

                            'set security level
                            .BiometricAuthSetting.SecurityLevel = "3"
                            enablecardtype.CardType = "ExtraCardType_208"
                            .CardAuthSetting.EnableCardTypeList.Add(enablecardtype)


                        Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_209
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_209"
                            .CardAuthSetting.CardActionSetting = "CardOnly"

                            'set security level
                            .BiometricAuthSetting.SecurityLevel = "3"
                            enablecardtype.CardType = "ExtraCardType_209"
                            .CardAuthSetting.EnableCardTypeList.Add(enablecardtype)


                        ' Same five writes as every other numbered case, with the digits 210.
                        Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_210
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_210"
                            .CardAuthSetting.CardActionSetting = "CardOnly"

                            'set security level
                            .BiometricAuthSetting.SecurityLevel = "3"
                            enablecardtype.CardType = "ExtraCardType_210"
                            .CardAuthSetting.EnableCardTypeList.Add(enablecardtype)


                        Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_211
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_211"
                            .CardAuthSetting.CardActionSetting = "CardOnly"

                            'set security level
                            .BiometricAuthSetting.SecurityLevel = "3"
                            enablecardtype.CardType = "ExtraCardType_211"
                            .CardAuthSetting.EnableCardTypeList.Add(enablecardtype)


                        ' For _212, the enabled-type entry is the shared object created before the
                        ' dialogs ran.
                        Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_212
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_212"
                            .CardAuthSetting.CardActionSetting = "CardOnly"

                            'set security level
                            .BiometricAuthSetting.SecurityLevel = "3"
                            enablecardtype.CardType = "ExtraCardType_212"
                            .CardAuthSetting.EnableCardTypeList.Add(enablecardtype)


                        Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_213
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_213"
                            .CardAuthSetting.CardActionSetting = "CardOnly"

                            'set security level
                            .BiometricAuthSetting.SecurityLevel = "3"
                            enablecardtype.CardType = "ExtraCardType_213"
                            .CardAuthSetting.EnableCardTypeList.Add(enablecardtype)


                        ' As for the others, DeviceAuthMethod is "CardAuth".
                        Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_214
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_214"
                            .CardAuthSetting.CardActionSetting = "CardOnly"

                            'set security level
                            .BiometricAuthSetting.SecurityLevel = "3"
                            enablecardtype.CardType = "ExtraCardType_214"
                            .CardAuthSetting.EnableCardTypeList.Add(enablecardtype)


                        Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_215
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_215"
                            .CardAuthSetting.CardActionSetting = "CardOnly"

                            'set security level
                            .BiometricAuthSetting.SecurityLevel = "3"
                            enablecardtype.CardType = "ExtraCardType_215"
                            .CardAuthSetting.EnableCardTypeList.Add(enablecardtype)


                        ' For example, choosing _216 with a confirmed key form stores
                        ' "ExtraCardType_216" plus the key form's config text.
                        Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_216
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_216"
                            .CardAuthSetting.CardActionSetting = "CardOnly"

                            'set security level
                            .BiometricAuthSetting.SecurityLevel = "3"
                            enablecardtype.CardType = "ExtraCardType_216"
                            .CardAuthSetting.EnableCardTypeList.Add(enablecardtype)


                        Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_217
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_217"
                            .CardAuthSetting.CardActionSetting = "CardOnly"

                            'set security level
                            .BiometricAuthSetting.SecurityLevel = "3"
                            enablecardtype.CardType = "ExtraCardType_217"
                            .CardAuthSetting.EnableCardTypeList.Add(enablecardtype)


                        ' CardActionSetting here is the same "CardOnly" used by every card branch.
                        Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_218
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_218"
                            .CardAuthSetting.CardActionSetting = "CardOnly"

                            'set security level
                            .BiometricAuthSetting.SecurityLevel = "3"
                            enablecardtype.CardType = "ExtraCardType_218"
                            .CardAuthSetting.EnableCardTypeList.Add(enablecardtype)


                        Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_219
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_219"
                            .CardAuthSetting.CardActionSetting = "CardOnly"

                            'set security level
                            .BiometricAuthSetting.SecurityLevel = "3"
                            enablecardtype.CardType = "ExtraCardType_219"
                            .CardAuthSetting.EnableCardTypeList.Add(enablecardtype)


                        ' For _220, no attribute setting other than the FelicaPrivate driver data
                        ' can receive a value, and only through the trailing check.
                        Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_220
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_220"
                            .CardAuthSetting.CardActionSetting = "CardOnly"

                            'set security level
                            .BiometricAuthSetting.SecurityLevel = "3"
                            enablecardtype.CardType = "ExtraCardType_220"
                            .CardAuthSetting.EnableCardTypeList.Add(enablecardtype)


                        Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_221
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_221"
                            .CardAuthSetting.CardActionSetting = "CardOnly"

                            'set security level
                            .BiometricAuthSetting.SecurityLevel = "3"
                            enablecardtype.CardType = "ExtraCardType_221"
                            .CardAuthSetting.EnableCardTypeList.Add(enablecardtype)


                        ' The digits 222 must stay the same across the label and both texts.
                        Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_222
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_222"
                            .CardAuthSetting.CardActionSetting = "CardOnly"

                            'set security level
                            .BiometricAuthSetting.SecurityLevel = "3"
                            enablecardtype.CardType = "ExtraCardType_222"
                            .CardAuthSetting.EnableCardTypeList.Add(enablecardtype)


                        Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_223
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_223"
                            .CardAuthSetting.CardActionSetting = "CardOnly"

                            'set security level
                            .BiometricAuthSetting.SecurityLevel = "3"
                            enablecardtype.CardType = "ExtraCardType_223"
                            .CardAuthSetting.EnableCardTypeList.Add(enablecardtype)


                        ' This case follows the plain pattern. A cancelled dialog changes only
                        ' whether driver data is stored.
                        Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_224
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_224"
                            .CardAuthSetting.CardActionSetting = "CardOnly"

                            'set security level
                            .BiometricAuthSetting.SecurityLevel = "3"
                            enablecardtype.CardType = "ExtraCardType_224"
                            .CardAuthSetting.EnableCardTypeList.Add(enablecardtype)


                        Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_225
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_225"
                            .CardAuthSetting.CardActionSetting = "CardOnly"

                            'set security level
                            .BiometricAuthSetting.SecurityLevel = "3"
                            enablecardtype.CardType = "ExtraCardType_225"
                            .CardAuthSetting.EnableCardTypeList.Add(enablecardtype)


                        ' For _226, SecurityLevel "3" is written even though no biometric device
                        ' is involved.
                        Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_226
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_226"
                            .CardAuthSetting.CardActionSetting = "CardOnly"

                            'set security level
                            .BiometricAuthSetting.SecurityLevel = "3"
                            enablecardtype.CardType = "ExtraCardType_226"
                            .CardAuthSetting.EnableCardTypeList.Add(enablecardtype)


                        Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_227
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_227"
                            .CardAuthSetting.CardActionSetting = "CardOnly"

                            'set security level
                            .BiometricAuthSetting.SecurityLevel = "3"
                            enablecardtype.CardType = "ExtraCardType_227"
                            .CardAuthSetting.EnableCardTypeList.Add(enablecardtype)


                        ' The enabled-type entry for this choice is "ExtraCardType_228".
                        Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_228
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_228"
                            .CardAuthSetting.CardActionSetting = "CardOnly"

                            'set security level
                            .BiometricAuthSetting.SecurityLevel = "3"
                            enablecardtype.CardType = "ExtraCardType_228"
                            .CardAuthSetting.EnableCardTypeList.Add(enablecardtype)


                        Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_229
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_229"
                            .CardAuthSetting.CardActionSetting = "CardOnly"

                            'set security level
                            .BiometricAuthSetting.SecurityLevel = "3"
                            enablecardtype.CardType = "ExtraCardType_229"
                            .CardAuthSetting.EnableCardTypeList.Add(enablecardtype)


                        ' For example, _230 gives DeviceAuthMethod "CardAuth" and CardType
                        ' "ExtraCardType_230".
                        Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_230
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_230"
                            .CardAuthSetting.CardActionSetting = "CardOnly"

                            'set security level
                            .BiometricAuthSetting.SecurityLevel = "3"
                            enablecardtype.CardType = "ExtraCardType_230"
                            .CardAuthSetting.EnableCardTypeList.Add(enablecardtype)


                        Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_231
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_231"
                            .CardAuthSetting.CardActionSetting = "CardOnly"

                            'set security level
                            .BiometricAuthSetting.SecurityLevel = "3"
                            enablecardtype.CardType = "ExtraCardType_231"
                            .CardAuthSetting.EnableCardTypeList.Add(enablecardtype)


                        ' As with every numbered case, this one was offered the file dialog
                        ' because _232 is in its condition.
                        Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_232
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_232"
                            .CardAuthSetting.CardActionSetting = "CardOnly"

                            'set security level
                            .BiometricAuthSetting.SecurityLevel = "3"
                            enablecardtype.CardType = "ExtraCardType_232"
                            .CardAuthSetting.EnableCardTypeList.Add(enablecardtype)


                        Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_233
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_233"
                            .CardAuthSetting.CardActionSetting = "CardOnly"

                            'set security level
                            .BiometricAuthSetting.SecurityLevel = "3"
                            enablecardtype.CardType = "ExtraCardType_233"
                            .CardAuthSetting.EnableCardTypeList.Add(enablecardtype)


                        ' For _234, the branch writes nothing that the AuthDataType Select Case
                        ' later overwrites.
                        Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_234
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_234"
                            .CardAuthSetting.CardActionSetting = "CardOnly"

                            'set security level
                            .BiometricAuthSetting.SecurityLevel = "3"
                            enablecardtype.CardType = "ExtraCardType_234"
                            .CardAuthSetting.EnableCardTypeList.Add(enablecardtype)


                        Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_235
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_235"
                            .CardAuthSetting.CardActionSetting = "CardOnly"

                            'set security level
                            .BiometricAuthSetting.SecurityLevel = "3"
                            enablecardtype.CardType = "ExtraCardType_235"
                            .CardAuthSetting.EnableCardTypeList.Add(enablecardtype)


                        ' The shape matches _100 apart from the digits 236.
                        Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_236
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_236"
                            .CardAuthSetting.CardActionSetting = "CardOnly"

                            'set security level
                            .BiometricAuthSetting.SecurityLevel = "3"
                            enablecardtype.CardType = "ExtraCardType_236"
                            .CardAuthSetting.EnableCardTypeList.Add(enablecardtype)


                        Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_237
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_237"
                            .CardAuthSetting.CardActionSetting = "CardOnly"

                            'set security level
                            .BiometricAuthSetting.SecurityLevel = "3"
                            enablecardtype.CardType = "ExtraCardType_237"
                            .CardAuthSetting.EnableCardTypeList.Add(enablecardtype)


                        ' For _238, the shared enablecardtype object is added once, here.
                        Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_238
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_238"
                            .CardAuthSetting.CardActionSetting = "CardOnly"

                            'set security level
                            .BiometricAuthSetting.SecurityLevel = "3"
                            enablecardtype.CardType = "ExtraCardType_238"
                            .CardAuthSetting.EnableCardTypeList.Add(enablecardtype)


                        Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_239
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_239"
                            .CardAuthSetting.CardActionSetting = "CardOnly"

                            'set security level
                            .BiometricAuthSetting.SecurityLevel = "3"
                            enablecardtype.CardType = "ExtraCardType_239"
                            .CardAuthSetting.EnableCardTypeList.Add(enablecardtype)


                        ' No per-card attribute besides the optional driver data is set for this
                        ' choice.
                        Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_240
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_240"
                            .CardAuthSetting.CardActionSetting = "CardOnly"

                            'set security level
                            .BiometricAuthSetting.SecurityLevel = "3"
                            enablecardtype.CardType = "ExtraCardType_240"
                            .CardAuthSetting.EnableCardTypeList.Add(enablecardtype)


                        Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_241
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_241"
                            .CardAuthSetting.CardActionSetting = "CardOnly"

                            'set security level
                            .BiometricAuthSetting.SecurityLevel = "3"
                            enablecardtype.CardType = "ExtraCardType_241"
                            .CardAuthSetting.EnableCardTypeList.Add(enablecardtype)


                        ' For example, _242 with a cancelled file dialog still stores its card
                        ' type and enabled-type entry.
                        Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_242
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_242"
                            .CardAuthSetting.CardActionSetting = "CardOnly"

                            'set security level
                            .BiometricAuthSetting.SecurityLevel = "3"
                            enablecardtype.CardType = "ExtraCardType_242"
                            .CardAuthSetting.EnableCardTypeList.Add(enablecardtype)


                        Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_243
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_243"
                            .CardAuthSetting.CardActionSetting = "CardOnly"

                            'set security level
                            .BiometricAuthSetting.SecurityLevel = "3"
                            enablecardtype.CardType = "ExtraCardType_243"
                            .CardAuthSetting.EnableCardTypeList.Add(enablecardtype)


                        ' The digits 244 appear in all three places, as in the neighbouring cases.
                        Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_244
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_244"
                            .CardAuthSetting.CardActionSetting = "CardOnly"

                            'set security level
                            .BiometricAuthSetting.SecurityLevel = "3"
                            enablecardtype.CardType = "ExtraCardType_244"
                            .CardAuthSetting.EnableCardTypeList.Add(enablecardtype)


                        Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_245
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_245"
                            .CardAuthSetting.CardActionSetting = "CardOnly"

                            'set security level
                            .BiometricAuthSetting.SecurityLevel = "3"
                            enablecardtype.CardType = "ExtraCardType_245"
                            .CardAuthSetting.EnableCardTypeList.Add(enablecardtype)


                        ' For _246, IsPrinterJobStoreMode remains False.
                        Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_246
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_246"
                            .CardAuthSetting.CardActionSetting = "CardOnly"

                            'set security level
                            .BiometricAuthSetting.SecurityLevel = "3"
                            enablecardtype.CardType = "ExtraCardType_246"
                            .CardAuthSetting.EnableCardTypeList.Add(enablecardtype)


                        Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_247
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_247"
                            .CardAuthSetting.CardActionSetting = "CardOnly"

                            'set security level
                            .BiometricAuthSetting.SecurityLevel = "3"
                            enablecardtype.CardType = "ExtraCardType_247"
                            .CardAuthSetting.EnableCardTypeList.Add(enablecardtype)


                        ' This case writes "CardOnly" as the action setting, like all card
                        ' branches.
                        Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_248
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_248"
                            .CardAuthSetting.CardActionSetting = "CardOnly"

                            'set security level
                            .BiometricAuthSetting.SecurityLevel = "3"
                            enablecardtype.CardType = "ExtraCardType_248"
                            .CardAuthSetting.EnableCardTypeList.Add(enablecardtype)


                        Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_249
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_249"
                            .CardAuthSetting.CardActionSetting = "CardOnly"

                            'set security level
                            .BiometricAuthSetting.SecurityLevel = "3"
                            enablecardtype.CardType = "ExtraCardType_249"
                            .CardAuthSetting.EnableCardTypeList.Add(enablecardtype)


                        ' For example, _250 stores "ExtraCardType_250" as both CardType and the
                        ' enabled type.
                        Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_250
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_250"
                            .CardAuthSetting.CardActionSetting = "CardOnly"

                            'set security level
                            .BiometricAuthSetting.SecurityLevel = "3"
                            enablecardtype.CardType = "ExtraCardType_250"
                            .CardAuthSetting.EnableCardTypeList.Add(enablecardtype)


                        Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_251
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_251"
                            .CardAuthSetting.CardActionSetting = "CardOnly"

                            'set security level
                            .BiometricAuthSetting.SecurityLevel = "3"
                            enablecardtype.CardType = "ExtraCardType_251"
                            .CardAuthSetting.EnableCardTypeList.Add(enablecardtype)


                        ' The last few numbered cases keep the same five writes as the first ones.
                        Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_252
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_252"
                            .CardAuthSetting.CardActionSetting = "CardOnly"

                            'set security level
                            .BiometricAuthSetting.SecurityLevel = "3"
                            enablecardtype.CardType = "ExtraCardType_252"
                            .CardAuthSetting.EnableCardTypeList.Add(enablecardtype)


                        Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_253
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_253"
                            .CardAuthSetting.CardActionSetting = "CardOnly"

                            'set security level
                            .BiometricAuthSetting.SecurityLevel = "3"
                            enablecardtype.CardType = "ExtraCardType_253"
                            .CardAuthSetting.EnableCardTypeList.Add(enablecardtype)


                        ' For _254, any config text is applied after End Select by the non-empty
                        ' check.
                        Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_254
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_254"
                            .CardAuthSetting.CardActionSetting = "CardOnly"

                            'set security level
                            .BiometricAuthSetting.SecurityLevel = "3"
                            enablecardtype.CardType = "ExtraCardType_254"
                            .CardAuthSetting.EnableCardTypeList.Add(enablecardtype)


                        ' _255 is the last numbered case and the upper end of the 100 to 255
                        ' range. That range has 156 values, the same 156 listed in the file-dialog
                        ' condition near the top.
                        Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_255
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_255"
                            .CardAuthSetting.CardActionSetting = "CardOnly"

                            'set security level
                            .BiometricAuthSetting.SecurityLevel = "3"
                            enablecardtype.CardType = "ExtraCardType_255"
                            ' After this Select, EnableCardTypeList has gained one entry for any
                            ' card choice and none for NoSetting, CardAuth or the two biometric
                            ' choices.
                            .CardAuthSetting.EnableCardTypeList.Add(enablecardtype)

                    End Select

                    ' strConfigFile is set only by the file and key dialogs, so this stores it for
                    ' the numbered ExtraCardType choices as well as FelicaPrivate.
                    If strConfigFile <> "" Then
                        .CardAuthSetting.CardAuthAttributeSetting.FelicaPrivate.LoadableDriverData = strConfigFile
                    End If
                End With

            End With

            ' This second Select reads AuthDataType after the auth-device fields above have been
            ' written. Values other than the eleven listed below leave the loading options "Off"
            ' and the ten reset flags False.
            Select Case deviceInfo.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.AuthDataType

                ' The biometric branch switches the biometric device option on and copies the
                ' device type only when it is exactly "Au101" or "Au102". Any other text leaves
                ' the empty type set before.
                Case DataObjectV62.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Biometric

                    With deviceInfo.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption
                        .BiometricAuthenticationDevice = "On"
                        'Supported Biometric>Authentication device type
                        If (deviceInfo.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.BiometricAuthSetting.BiometricAuthDeviceType = "Au101") Then
                            .BiometricAuthDeviceType = "Au101"
                        Else
                            If (deviceInfo.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.BiometricAuthSetting.BiometricAuthDeviceType = "Au102") Then
                                .BiometricAuthDeviceType = "Au102"
                            End If
                        End If

                    End With


                ' Mifare, Felica, Ssfc, FcfGeneral and FcfCampus share one branch. All five of
                ' those flags are turned back on whichever of them matched, but LoadableDevice
                ' stays "Off", unlike every other card branch.
                Case DataObjectV62.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Mifare, _
                     DataObjectV62.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Felica, _
                     DataObjectV62.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Ssfc, _
                     DataObjectV62.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FcfGeneral, _
                     DataObjectV62.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FcfCampus


                    With deviceInfo.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption

                        ' Only the card authentication device is switched on here; the loadable
                        ' device option keeps the "Off" set earlier.
                        .CardAuthenticationDevice = "On"

                        'Card_type Mifare, Card_type Felica, Card_type SSFC, Card_type FcfGeneral, Card_type FcfCampus
                        With .EnableCardType
                            .EnableFcfCampus = True
                            .EnableFcfGeneral = True
                            .EnableFelica = True
                            .EnableMifare = True
                            .EnableSsfc = True
                        End With

                    End With


                ' FelicaPrivate switches on both the card and loadable device options and enables
                ' two flags: FelicaPrivate and Mifare.
                Case DataObjectV62.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FelicaPrivate

                    With deviceInfo.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption

                        .CardAuthenticationDevice = "On"
                        .LoadableDevice = "On"

                        'Set FELICA_PRIVATE = enable
                        With .EnableCardType
                            .EnableFelicaPrivate = True
                            .EnableMifare = True
                        End With

                    End With

                ' HID switches on both device options but enables only the Hid flag.
                Case DataObjectV62.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Hid

                    With deviceInfo.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption
                        .CardAuthenticationDevice = "On"
                        .LoadableDevice = "On"

                        'set card_type = hid
                        With .EnableCardType
                            .EnableHid = True
                        End With

                    End With

                ' HID iClass enables only its own flag, alongside both device options.
                Case DataObjectV62.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HidIClass

                    With deviceInfo.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption
                        .CardAuthenticationDevice = "On"
                        .LoadableDevice = "On"

                        'set card_type = HID_ICLASS
                        With .EnableCardType
                            .EnableHidiClass = True
                        End With

                    End With

                ' LegicPid enables the LegicPid flag and also Mifare.
                Case DataObjectV62.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.LegicPid

                    With deviceInfo.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption
                        .CardAuthenticationDevice = "On"
                        .LoadableDevice = "On"

                        'set card_type = LEGIC_PID
                        With .EnableCardType
                            .EnableLegicPid = True
                            .EnableMifare = True
                        End With

                    End With

                ' MifarePid enables both Mifare and MifarePid, along with both device options.
                Case DataObjectV62.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.MifarePid
                    With deviceInfo.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption
                        .CardAuthenticationDevice = "On"
                        .LoadableDevice = "On"

                        'set card_type = MIFARE_PID
                        With .EnableCardType
                            .EnableMifare = True
                            .EnableMifarePid = True
                        End With

                    End With

            End Select

            ' SipFax sets the SIP adapter flag True and NoSetting sets it False. IPAddressFax
            ' writes only TypeInfo, so it leaves the adapter flag at its existing value. Any other
            ' value changes nothing.
            Select Case SipFaxType

                Case GUI.Main.FLocalFileSettingMs2.SipFaxType.SipFax
                    With deviceInfo.DeviceDataB02.DeviceAdminSetting
                        .DeviceDetailInfo.SupportFunction.IsSupportSipAdapter = True
                        ' The TypeInfo texts "SipFax", "IPAddressFax" and "None" are the only
                        ' three values this method writes there.
                        .PermanentSetting.NetworkFaxPermanentInf.NetworkFaxSetting.TypeInfo = "SipFax"
                    End With

                Case GUI.Main.FLocalFileSettingMs2.SipFaxType.IPAddressFax
                    With deviceInfo.DeviceDataB02.DeviceAdminSetting
                        ' This branch does not touch IsSupportSipAdapter, unlike the other two
                        ' branches.
                        .PermanentSetting.NetworkFaxPermanentInf.NetworkFaxSetting.TypeInfo = "IPAddressFax"
                    End With

                Case GUI.Main.FLocalFileSettingMs2.SipFaxType.NoSetting
                    With deviceInfo.DeviceDataB02.DeviceAdminSetting
                        .DeviceDetailInfo.SupportFunction.IsSupportSipAdapter = False
                        ' "None" is written as text for NoSetting, so TypeInfo is never left empty
                        ' by any of the three branches.
                        .PermanentSetting.NetworkFaxPermanentInf.NetworkFaxSetting.TypeInfo = "None"
                    End With
            End Select

            ' Internet fax support is set True for every choice, after and apart from the SIP fax
            ' selection.
            deviceInfo.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportIfax = True

            With deviceInfo.DeviceDataB02.DeviceAdminSetting.NetworkSetting.SingleSignOnService

                ' One security context is built with a service ID, a service name and a lifetime
                ' written as the text "10h".
                Dim securityContext As New DataObjectV62.Device.AdminSetting.Network.Parameter.CSecurityContext()
                securityContext.ServiceID = "Printer"
                securityContext.ServiceName = "ForLocalFile"
                ' LifeTime is stored as text with a unit suffix, not as a number of hours.
                securityContext.LifeTime = "10h"

                ' A new list replaces any existing one, so the single context added next is the
                ' only entry.
                .SecurityContextList = New DataObjectV62.Device.AdminSetting.Network.Parameter.CSecurityContextList()

                ' The list receives securityContext.Copy, not the object built just above.
                .SecurityContextList.Add(securityContext.Copy)

            End With

            'Set LDAP Information Value
            With deviceInfo.DeviceDataB02.DeviceAdminSetting.NetworkSetting.Ldap
                ' DefaultDisplay "Email" is the last LDAP value written. It applies to the LDAP
                ' setting as a whole, not to any one of the five servers.
                .DefaultDisplay = "Email"

            End With

            With deviceInfo.DeviceDataB02.Authentication.AuthSetting.AuthMode.ServerSetting
                ' The server-level search-attribute permission is set True. It matches the
                ' per-server IsPermission True written on each LDAP server earlier.
                .IsSearchAttributeAuthPermission = True
            End With

            'Return device information.
            Return deviceInfo


        End Function ' createNewDeviceData()


#End Region

    End Class

End Namespace
