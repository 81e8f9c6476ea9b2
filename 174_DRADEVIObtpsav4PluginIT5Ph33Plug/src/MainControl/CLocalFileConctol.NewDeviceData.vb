' Builds a new DataObjectV67.CDevice, fills it with fixed default settings, and returns it. The
' shared createNewDeviceData first shows FLocalFileSettingMs2 to get an authentication method, a
' security level and a network fax type. Depending on the method, it may then open one follow-up
' dialog sequence that collects card-specific values into local strings. It copies the identity
' fields of the passed CDeviceManagementInfo into the device, fills dozens of lists with indexed
' entries, and sets literal network, fax, scan and panel values. Card hardware flags are switched
' on at the start, cleared later, and switched back on only for the family matching the stored
' AuthDataType, so the order of those three blocks decides the final flags.
Imports DRADEVIO.bt.psa.v4
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.GUI.Main
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Library
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement

Namespace MainControl
    Partial Public Class CLocalFileConctol
        ''' <summary>
        ''' デバイスを作成する
        ''' </summary>
        ''' <param name="_DeviceManagementInfo"></param>
        ''' <param name="_HelpFolderPath"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Shared Function createNewDeviceData(ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal _HelpFolderPath As String) As DataObjectV67.CDevice
            ' DCDevice is the object that every later block writes into and the one handed back at
            ' the end. Nothing is read from an existing device, so any field this method never
            ' assigns keeps whatever value CDevice construction gave it. Most writes go through
            ' the DeviceDataB02 tree. The identity fields, AdminDeviceInfo's function code and the
            ' IsA4Device and DeviceData reads use other members of the same object.
            Dim DCDevice As New DataObjectV67.CDevice

            ' The first form receives the help folder path, like every dialog opened here. Its
            ' three selections steer the rest of the method. authMethod picks the follow-up
            ' dialog, the TrackType, the card branch that fills AuthDeviceSetting, and so
            ' indirectly which hardware flags end up on. select_sip_fax_type decides the network
            ' fax values near the end.
            Dim LocalFileSetting As New GUI.Main.FLocalFileSettingMs2(_HelpFolderPath)

            ' ShowDialog is modal and blocks until the form closes, so the selection properties
            ' read on the next lines hold the user's final choices. The DialogResult is not
            ' inspected; the three properties are read in every case.
            LocalFileSetting.ShowDialog()

            ' The three choices are copied into locals before the form is disposed, so nothing
            ' after this point touches the form. Everything downstream works from these three
            ' locals only. secType is captured here together with the other two.
            Dim authMethod As FLocalFileSettingMs2.DeviceAuthMethodType = LocalFileSetting.SelectDeviceAuthMethodType
            Dim secType As FLocalFileSettingMs2.SecurityLevelType = LocalFileSetting.SelectSecurityLevelType
            Dim select_sip_fax_type As FLocalFileSettingMs2.SipFaxType = LocalFileSetting.SelectSipFaxType
            ' Dispose frees the form's window resources immediately after the values are taken.
            ' Setting the variable to Nothing keeps later code from reaching the disposed
            ' instance. Moving these two lines above the reads would make those reads go to a
            ' disposed form.
            LocalFileSetting.Dispose()
            LocalFileSetting = Nothing

            ' Every card type flag is switched on here as a first pass. The reset block further
            ' down clears ten of these flags again. The AuthDataType Select after it then switches
            ' back on only the flags for the chosen card family. EnableMultiple and EnableAndroid
            ' are not in the reset list, so the True written here is what they carry into the
            ' returned device.
            With DCDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.EnableCardType
                .EnableFelica = True
                .EnableMifare = True
                .EnableHid = True
                .EnableFcfCampus = True
                .EnableFcfGeneral = True
                .EnableSsfc = True
                .EnableLegicPid = True
                .EnableMifarePid = True
                .EnableHidiClass = True
                .EnableFelicaPrivate = True
                .EnableMultiple = True
                .EnableAndroid = True
            End With

            ' These locals carry values from the optional card dialogs down to the
            ' AuthDeviceSetting branch further below. Each one is filled only when its own dialog
            ' runs, so for every other method it keeps the starting value given here. The Mifare
            ' PID key number and block number start at "1" and "0"; the rest start as empty
            ' strings.
            Dim strMifareKey1 As String = ""
            Dim strMifareKey2 As String = ""
            Dim strKeyNo As String = "1"
            Dim strBlockNo As String = "0"
            Dim strLegicIdStamp As String = ""
            Dim strLegicPidLength As String = ""
            Dim strHidIClassIdLength As String = ""
            Dim strFelicaPivateLoadableDriverData As String = ""

            ' A single CEnableCardType instance is created up front and shared by whichever card
            ' branch of the later auth-method Select runs. Select Case executes at most one
            ' branch, so EnableCardTypeList receives at most one entry from this method, carrying
            ' the CardType string that branch assigns. NoSetting, CardAuth and both biometric
            ' choices never add it.
            Dim EnableCardType As DataObjectV67.Device.AdminSetting.Permanent.Parameter.CEnableCardType = New DataObjectV67.Device.AdminSetting.Permanent.Parameter.CEnableCardType


            ' Only CardTypeMifarePid opens this dialog. Its four properties are read inside the
            ' With block after ShowDialog returns and land in strMifareKey1, strMifareKey2,
            ' strKeyNo and strBlockNo. The MifarePid branch later writes those locals into
            ' CardAuthAttributeSetting.MifarePid. Dispose comes after all four reads, so the reads
            ' always hit a live form.
            If authMethod = FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeMifarePid Then
                Dim SetPID As New FLocalFileSettingMifarePID(_HelpFolderPath)
                With SetPID
                    .ShowDialog()
                    ' The dialog's KeyNo and BlockNo replace the "1" and "0" starting values, so
                    ' after this block the locals hold whatever the form returned, even if that
                    ' differs from those defaults.
                    strMifareKey1 = .MifareKey1
                    strMifareKey2 = .MifareKey2
                    strKeyNo = .KeyNo
                    strBlockNo = .BlockNo
                End With
                ' SetPID is disposed and cleared as soon as its values are copied, in the same way
                ' as the first form; the locals are the only path from this dialog to the device
                ' data.
                SetPID.Dispose()
                SetPID = Nothing
            End If

            ' Only CardTypeLegicPid reaches this dialog. IdStamp and PidLength are copied as text
            ' into locals that the LegicPid branch later writes into
            ' CardAuthAttributeSetting.LegicPid. The three If blocks test different enum values,
            ' so at most one of them runs in a call.
            If authMethod = FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeLegicPid Then
                Dim SetPID As New FLocalFileSettingLegicPID(_HelpFolderPath)
                With SetPID
                    .ShowDialog()
                    strLegicIdStamp = .IdStamp
                    strLegicPidLength = .PidLength
                End With
                SetPID.Dispose()
                SetPID = Nothing
            End If

            ' For CardTypeHIDiClass the only extra input is the ID length. It is kept as a string
            ' and later written to CardAuthAttributeSetting.HidIClass.IdLength. No conversion
            ' happens in between, so the text the dialog returns goes into the device object
            ' unchanged.
            If authMethod = FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeHIDiClass Then
                Dim Setting As New FLocalFileSettingHidIClass(_HelpFolderPath)
                With Setting
                    .ShowDialog()
                    strHidIClassIdLength = .IdLength
                End With
                Setting.Dispose()
                Setting = Nothing
            End If

            ' This Select covers CardTypeFelicaPrivate and the numbered CardTypeExtraCardType
            ' members from _100 through _255. It asks for a file and then a key through two
            ' dialogs. The _116_Indala and _117_Text members are not listed, so they skip it. None
            ' of these values overlaps with the three If blocks above, so a call shows at most one
            ' follow-up sequence after the first form.
            Select Case authMethod
                Case FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeFelicaPrivate,
                     FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_100,
                     FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_101,
                     FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_102,
                     FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_103,
                     FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_104,
                     FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_105,
                     FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_106,
                     FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_107,
                     FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_108,
                     FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_109,
                     FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_110,
                     FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_111,
                     FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_112,
                     FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_113,
                     FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_114,
                     FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_115,
                     FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_116,
                     FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_117,
                     FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_118,
                     FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_119,
                     FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_120,
                     FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_121,
                     FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_122,
                     FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_123,
                     FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_124,
                     FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_125,
                     FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_126,
                     FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_127,
                     FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_128,
                     FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_129,
                     FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_130,
                     FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_131,
                     FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_132,
                     FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_133,
                     FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_134,
                     FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_135,
                     FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_136,
                     FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_137,
                     FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_138,
                     FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_139,
                     FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_140,
                     FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_141,
                     FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_142,
                     FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_143,
                     FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_144,
                     FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_145,
                     FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_146,
                     FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_147,
                     FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_148,
                     FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_149,
                     FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_150,
                     FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_151,
                     FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_152,
                     FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_153,
                     FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_154,
                     FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_155,
                     FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_156,
                     FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_157,
                     FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_158,
                     FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_159,
                     FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_160,
                     FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_161,
                     FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_162,
                     FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_163,
                     FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_164,
                     FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_165,
                     FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_166,
                     FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_167,
                     FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_168,
                     FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_169,
                     FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_170,
                     FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_171,
                     FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_172,
                     FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_173,
                     FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_174,
                     FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_175,
                     FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_176,
                     FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_177,
                     FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_178,
                     FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_179,
                     FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_180,
                     FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_181,
                     FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_182,
                     FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_183,
                     FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_184,
                     FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_185,
                     FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_186,
                     FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_187,
                     FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_188,
                     FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_189,
                     FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_190,
                     FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_191,
                     FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_192,
                     FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_193,
                     FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_194,
                     FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_195,
                     FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_196,
                     FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_197,
                     FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_198,
                     FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_199,
                     FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_200,
                     FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_201,
                     FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_202,
                     FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_203,
                     FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_204,
                     FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_205,
                     FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_206,
                     FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_207,
                     FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_208,
                     FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_209,
                     FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_210,
                     FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_211,
                     FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_212,
                     FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_213,
                     FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_214,
                     FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_215,
                     FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_216,
                     FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_217,
                     FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_218,
                     FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_219,
                     FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_220,
                     FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_221,
                     FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_222,
                     FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_223,
                     FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_224,
                     FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_225,
                     FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_226,
                     FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_227,
                     FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_228,
                     FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_229,
                     FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_230,
                     FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_231,
                     FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_232,
                     FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_233,
                     FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_234,
                     FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_235,
                     FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_236,
                     FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_237,
                     FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_238,
                     FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_239,
                     FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_240,
                     FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_241,
                     FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_242,
                     FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_243,
                     FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_244,
                     FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_245,
                     FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_246,
                     FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_247,
                     FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_248,
                     FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_249,
                     FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_250,
                     FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_251,
                     FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_252,
                     FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_253,
                     FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_254,
                     FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_255

                    ' The standard file picker and the key form are both created before the picker
                    ' is shown. This lets the pair of Dispose calls after End With cover the OK
                    ' path and the cancel path alike.
                    Dim openFileDialog As New OpenFileDialog
                    ' FInputCryptoKey gets the help folder path like the other forms. It is
                    ' constructed whether or not the picker is confirmed, which is why it is
                    ' disposed afterwards on every path.
                    Dim frmInputKey As New FInputCryptoKey(_HelpFolderPath)
                    With openFileDialog
                        ' The title and the two filter parts are looked up through CResource by
                        ' resource name; the two extra empty arguments are passed the same way for
                        ' each lookup.
                        .Title = CResource.GetResource("FelicaPrivate_Title", "", "")
                        ' With CheckFileExists set to False, the picker accepts a typed name even
                        ' when no such file exists. The chosen path is handed to the key form as
                        ' is, so what happens with a missing file is decided there.
                        .CheckFileExists = False
                        ' The two filter strings are joined with "|", the separator
                        ' OpenFileDialog.Filter uses between description and pattern parts. If the
                        ' combined text does not form complete description/pattern pairs,
                        ' assigning Filter raises an ArgumentException. That exception occurs
                        ' outside the Try below.
                        .Filter = CResource.GetResource("FilterBin", "", "") & "|" & CResource.GetResource("FelicaPrivate_Filter", "", "")

                        ' Only an OK from the picker continues. Cancel or closing the picker
                        ' leaves strFelicaPivateLoadableDriverData at its initial value, and that
                        ' value then reaches the FelicaPrivate branch further down unchanged.
                        If .ShowDialog = DialogResult.OK Then
                            Try
                                ' The path has to be assigned before the key form is shown,
                                ' because FilePath is the only way the form receives the file
                                ' here. The Try covers both the assignment and the modal call. An
                                ' exception from either leaves the driver data at its initial
                                ' value, and the method carries on without it.
                                frmInputKey.FilePath = openFileDialog.FileName
                                ' ConfigFile is read only when the key form also returns OK, so
                                ' both dialogs must be confirmed for the loadable driver data to
                                ' change.
                                If frmInputKey.ShowDialog = DialogResult.OK Then
                                    ' The ConfigFile text is stored as a string. The
                                    ' CardTypeFelicaPrivate branch of the auth-method Select
                                    ' writes it into
                                    ' CardAuthAttributeSetting.FelicaPrivate.LoadableDriverData.
                                    strFelicaPivateLoadableDriverData = frmInputKey.ConfigFile
                                End If
                            Catch ex As Exception
                            End Try
                        End If
                    End With
                    ' Both dialogs are disposed here, outside the Try, for every path through the
                    ' picker. The key form goes first, then the picker, and neither is used
                    ' afterwards.
                    frmInputKey.Dispose()
                    openFileDialog.Dispose()

            End Select

            ' These identity fields are copied straight from the CDeviceManagementInfo argument.
            ' Each member access dereferences it with no check, so the caller must pass a
            ' non-Nothing instance. HostAddress, MacAddress, SysName, FWVersion, SysObjectId and
            ' ModelName are top-level CDevice properties.
            With DCDevice
                .HostAddress = _DeviceManagementInfo.HostAddress
                .MacAddress = _DeviceManagementInfo.MacAddress
                .SysName = _DeviceManagementInfo.SysName
                .FWVersion = _DeviceManagementInfo.FWVersion
                ' MarketArea is the one identity value that goes into the nested DeviceDataB02
                ' general info instead of a top-level CDevice property.
                .DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea = _DeviceManagementInfo.MarketArea
                .SysObjectId = _DeviceManagementInfo.SysObjectId
                .ModelName = _DeviceManagementInfo.ModelName

                With .DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo
                    ' These support flags receive Boolean.TrueString, the text "True", rather than
                    ' a Boolean literal. IsAllowIPFilterSetting below is given True directly. When
                    ' changing any of them, keep the form each property already uses.
                    .SupportFunction.CopyInfo = Boolean.TrueString
                    .SupportFunction.Fax = Boolean.TrueString
                    .SupportFunction.Fax2 = Boolean.TrueString
                    .SupportFunction.Print = Boolean.TrueString
                    .SupportFunction.Scan = Boolean.TrueString

                    ' Hdd.Installed follows the same textual style with Boolean.FalseString, the
                    ' text "False".
                    .LoadingOption.Hdd.Installed = Boolean.FalseString

                    .SupportFunction.IsAllowIPFilterSetting = True
                End With

                ' AssignedAuthUser "800" and MaxEntry "1000" are fixed capacity strings. No list
                ' built in this method is sized from them.
                .DeviceDataB02.Authentication.AuthSetting.AuthMode.AssignedAuthUser = "800"
                .DeviceDataB02.Authentication.AuthCapability.MaxEntry = "1000"
                ' These three MaxValue strings match the loop bounds in the address section below:
                ' 2000 abbreviation entries, 100 group entries and 400 program keys are created
                ' there. Changing one side without the other leaves the declared maximum and the
                ' number of created entries out of step.
                .DeviceDataB02.Address.AbbrConfiguration.MaxValue = "2000"
                .DeviceDataB02.Address.GroupAbbrConfiguration.MaxValue = "100"
                .DeviceDataB02.Address.ProgramKeyConfiguration.MaxValue = "400"

                With .DeviceDataB02.Authentication.AuthSetting.CommonMode.IPAddressRangeSettings
                    '10033-1_Function Restriction by IP Address_Upload local file and backup restore
                    .IPAddressRangeList = New DataObjectV67.Device.UserAuth.Parameter.CIPAddressRangeList
                    ' A new CIPAddressRangeList replaces whatever list the settings object held,
                    ' so the five entries built next make up the complete list.
                    With .IPAddressRangeList
                        ' Clearing the fresh list before the loop means its final content is
                        ' exactly the five ranges added below, whatever the list constructor put
                        ' in it.
                        .Clear()
                        ' Five ranges are created with Index "1" to "5" as text. For example,
                        ' Index = 3 produces an entry whose Index is "3".
                        For Index As Integer = 1 To 5
                            Dim ipObject As New DataObjectV67.Device.UserAuth.Parameter.CAddressRange

                            ' ClearRange runs on each new CAddressRange before Index is assigned,
                            ' so Index is the last value written to the object before it goes into
                            ' the list.
                            ipObject.ClearRange()

                            ipObject.Index = Index.ToString()

                            ' The entry added is ipObject.Copy. ipObject is recreated on every
                            ' iteration, so no two iterations share the object that Copy is called
                            ' on.
                            .Add(ipObject.Copy)
                        Next
                    End With
                    '10033-1_Function Restriction by IP Address_Upload local file and backup restore
                End With

            End With

            '[スキャン]
            With DCDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan
                With .ScanDefault       'スキャンデフォルト
                    ' ContentNo and SubjectNo "1" refer to the first of the ten ContentSettingList
                    ' and SubjectSettingList entries created further down, which are numbered "1"
                    ' to "10". Both values must stay within that range when the list sizes change.
                    .SendDetailMode.Email.ContentNo = "1"
                    .SendDetailMode.Email.SubjectNo = "1"
                End With
            End With

            '[アドレス]
            With DCDevice.DeviceDataB02.Address
                'アドレス帳（短縮宛先）登録件数
                For idx As Integer = 1 To 2000
                    ' Each of the 2000 abbreviation entries is created fresh, numbered, flagged
                    ' and added as a Copy. The collection ends up with one entry per number from 1
                    ' to 2000 in ascending order, matching the MaxValue set above.
                    Dim mAbbr As New DataObjectV67.Device.Address.CAbbr
                    ' ToString("D3") pads to at least three digits and never truncates. idx 7
                    ' gives "007", idx 42 gives "042", and idx 1500 gives "1500", so the numbers
                    ' are no longer the same width once idx passes 999.
                    mAbbr.AbbrNo = idx.ToString("D3")
                    ' Abbreviation, group and program key entries all use EEditFlag.Registered,
                    ' while the program page names further down use Modified. Keep that
                    ' distinction when adding entries of either kind.
                    mAbbr.EditFlag = DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Registered
                    .AbbrCollection.Add(mAbbr.Copy)
                Next

                'アドレス帳（グループ宛先）登録件数
                For idx As Integer = 1 To 100
                    ' The group list follows the same pattern with 100 entries. GroupAbbrNo runs
                    ' from "001" to "100", so every group number here is exactly three characters.
                    Dim mGroupAbbr As New DataObjectV67.Device.Address.CGroupAbbr
                    mGroupAbbr.GroupAbbrNo = idx.ToString("D3")
                    mGroupAbbr.EditFlag = DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Registered
                    .GroupAbbrCollection.Add(mGroupAbbr.Copy)
                Next

                'プログラム登録件数
                For idx As Integer = 1 To 400
                    ' Each of the 400 program keys is created fresh. When DCDevice.IsA4Device is
                    ' true, its scan OriginalSize gets SetDefaultForA4 before the key number and
                    ' edit flag are assigned.
                    Dim mProgramKey As New DataObjectV67.Device.Address.CProgramKey

                    'IS-Oの場合は初期値を設定
                    If DCDevice.IsA4Device Then
                        mProgramKey.ScanConfiguration.OriginalSize.SetDefaultForA4()
                        If DCDevice.IsA4Device Then
                            mProgramKey.ScanConfiguration.OriginalSize.SetDefaultForA4()
                        End If
                    End If

                    ' KeyNo uses the same D3 padding as the abbreviation numbers, giving "001"
                    ' through "400".
                    mProgramKey.KeyNo = idx.ToString("D3")
                    mProgramKey.EditFlag = DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Registered
                    ' Each key is added as a Copy once fully set up, so any A4 default, the number
                    ' and the flag are all in place on the object Copy is called on.
                    .ProgramKeyCollection.Add(mProgramKey.Copy)
                Next

                'プログラムキーページ名変更
                .ProgramPageNameInf.ProgramKeyPerPage = "12"
                ' Thirty-four page name entries are added, with ProgramKeyPerPage set to "12" just
                ' before the loop. Index is not zero-padded here, unlike the address numbers: idx
                ' 5 gives Index "5" and Name "PAGE5", and idx 34 gives "34" and "PAGE34".
                For idx As Integer = 1 To 34
                    Dim mProgramPageName As New DataObjectV67.Device.Address.Parameter.CProgramPageName
                    mProgramPageName.Index = idx.ToString
                    mProgramPageName.Name = "PAGE" & idx.ToString
                    mProgramPageName.IsEntry = True
                    ' Page names are entered with IsEntry True and EditFlag Modified, unlike the
                    ' Registered flag used on the address entries above.
                    mProgramPageName.EditFlag = DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Modified
                    .ProgramPageNameInf.ProgramPageNameList.Add(mProgramPageName.Copy)
                Next

                ' Nine language codes are appended to the scan SearchablePdfLanguageList in array
                ' order, so "En" becomes the first list entry and "Zh_Tw" the last. The loop sits
                ' inside the With block on DeviceDataB02.Address, but it reaches the Scan settings
                ' through the full DCDevice path, not through the With target.
                Dim languages() As String = {"En", "Fr", "De", "Ja", "Es", "It", "Ko", "Zh_Cn", "Zh_Tw"}
                For idx As Integer = 0 To languages.Length - 1
                    Dim mLanguage As New DataObjectV67.Device.AdminSetting.Permanent.Parameter.CSearchablePdfLanguage
                    mLanguage.Language = languages(idx)
                    DCDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.SearchablePdfLanguageList.Add(mLanguage.Copy)
                    ' Setting mLanguage to Nothing after its Copy is added does not affect the
                    ' list. A new instance is created at the top of each iteration anyway.
                    mLanguage = Nothing
                Next

                ' FunctionCode is a fixed literal of 0 and 1 characters written as is. It does not
                ' depend on any dialog selection, so every device built here gets the same value.
                DCDevice.AdminDeviceInfo.EnableFunctionInfo2.FunctionBitStatus.FunctionCode = "0000000000000000000000000000000000000000000100000000000001000001"
            End With

            '[Permanent]
            With DCDevice.DeviceDataB02.Authentication
                ' AuthType is "Device" for every device built here. The TrackType below depends on
                ' the first dialog: NoSetting gives "AccountPassword", and any other method gives
                ' "OnWithUserAuthentication".
                .AuthSetting.AuthMode.AuthType = "Device"
                If authMethod = FLocalFileSettingMs2.DeviceAuthMethodType.NoSetting Then
                    .AuthSetting.TrackMode.TrackType = "AccountPassword"
                Else
                    .AuthSetting.TrackMode.TrackType = "OnWithUserAuthentication"
                End If
                ' IsBoxAdmin is switched on unconditionally, whatever authentication method was
                ' chosen.
                .AuthSetting.AuthMode.IsBoxAdmin = True
                'AD認証方式
                With .AuthSetting.AuthMode.ServerSetting
                    ' DefaultServer "1" points at the first of the twenty authentication server
                    ' entries created next, whose Index values run from "1" to "20".
                    .DefaultServer = "1"
                    For idx As Integer = 1 To 20
                        Dim saz As New DataObjectV67.Device.UserAuth.Parameter.CAuthenticationServerInfo
                        saz.Index = idx.ToString
                        ' These server entries are added directly, without Copy. Each iteration
                        ' creates a new instance, so the twenty entries are still separate
                        ' objects.
                        .AuthenticationServerInfoList.Add(saz)
                    Next
                End With
            End With
            With DCDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan
                'スキャン解像度
                For idx As Integer = 1 To 10
                    ' Ten content settings are created with ContentNo "1" to "10". The e-mail
                    ' defaults set earlier pick number "1" from this list.
                    Dim scs As New DataObjectV67.Device.AdminSetting.Permanent.Parameter.CContentSetting
                    scs.ContentNo = idx.ToString
                    .ContentSettingList.Add(scs)
                Next
                'スキャンファイル名（件名）
                For idx As Integer = 1 To 10
                    ' Ten subject settings are created with SubjectNo "1" to "10". They are the
                    ' targets of the SubjectNo "1" default chosen in the scan defaults above.
                    Dim subj As New DataObjectV67.Device.AdminSetting.Permanent.Parameter.CSubjectSetting
                    subj.SubjectNo = idx.ToString
                    .SubjectSettingList.Add(subj)
                Next
                'スキャンファイル名（ファイル名段落一覧）
                For idx As Integer = 1 To 8
                    ' Prefix and suffix lists get eight entries each, indexed "1" to "8", with no
                    ' other fields set. Each list uses its own new instances.
                    Dim fprefix As New DataObjectV67.Device.AdminSetting.Permanent.Parameter.CPrefixSetting
                    fprefix.Index = idx.ToString
                    .PrefixSettingList.Add(fprefix)
                Next
                For idx As Integer = 1 To 8
                    Dim fsuffix As New DataObjectV67.Device.AdminSetting.Permanent.Parameter.CSuffixSetting
                    fsuffix.Index = idx.ToString
                    .SuffixSettingList.Add(fsuffix)
                Next

                ' PanelLockTimeOut on the RealTwain defaults is a fixed string "120" and does not
                ' depend on any dialog choice.
                .ScanFunction.RealTwainDefault.PanelLockTimeOut = "120"
            End With

            'ファクス
            With DCDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Fax
                '信号回線数
                .CircuitParameter.NumberOfReceive = "2"

                ' Redial count and redial interval are both "3" on the main circuit parameters,
                ' and the monitor sound volume just below is "16".
                .CircuitParameter.NumberOfReDial = "3"
                .CircuitParameter.IntervalOfReDial = "3"

                .CircuitParameter.CircuitMonitorSound.Volume = "16"

                ' The multi-line settings receive NumberOfReceive "2", the same value as the main
                ' circuit above. The two are separate properties, so changing one does not update
                ' the other.
                .MultiLinesSetting.CircuitParameter.NumberOfReceive = "2"
            End With

            '[ネットワーク設定]
            With DCDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting
                .TcpipGeneral.Dns.HostName = "KMBTLOCAL"
                .FtpClient.Proxy.ServerAddress = "0.0.0.0"
                ' WebDAV itself is enabled here, while the WebService print and scan services two
                ' lines down are disabled.
                .WebDav.IsEnable = True
                .WebDav.Proxy.ServerAddress = "0.0.0.0"
                .WebService.WebService.FriendlyName = "KMBTLOCAL"
                .WebService.PrintService.IsEnable = False
                .WebService.ScanService.IsEnable = False
                .Ntp.ServerAddress = "0.0.0.0"
            End With

            '[P12:No.64，節電モード]
            With DCDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Power
                ' Both power thresholds are fixed strings, with LowPower "15" below SleepMode
                ' "30".
                .LowPower.Value = "15"
                .SleepMode.Value = "30"
            End With

            'FTPクライアント
            With DCDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.FtpClient
                ' FTP uses port 21, the standard FTP control port, both through the proxy and
                ' directly, with a TimeOut of "60".
                .Proxy.PortNo = "21"
                .PortNo = "21"
                .TimeOut = "60"
            End With

            'Windowsネットワーク
            ''28 ADD NUMBER 28
            With DCDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.WindowsNetwork
                ' The Windows network host and workgroup are fixed literals. Exactly one SMB
                ' printer entry with Index "1" and a fixed name is added to
                ' PrintFunction.SmbPrinterList.
                .Host = "KMHOST"
                .WorkGroup = "WORKGROUP"
                Dim vSmbPrinter As New DataObjectV67.Device.AdminSetting.Network.Parameter.CSmbPrinter
                With vSmbPrinter
                    .Index = "1"
                    .Name = "KMCOM"
                End With
                .PrintFunction.SmbPrinterList.Add(vSmbPrinter)
            End With
            ''28 ADD NUMBER 28

            'Bonjour設定
            With DCDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.Bonjour
                ' Bonjour gets its own fixed name literal, separate from the DNS host name and
                ' FriendlyName set earlier.
                .BonjourName = "KMBon"
            End With

            With DCDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.MailSend
                .ServerAddress = "0.0.0.0"
                .PortNo = "25"
                .SslTslPortNo = "465"
                .TimeOut = "60"
                .ServerLimit.LimitSize = "0"
                .Authentication.PopBeforeSmtpSetting = "5"
            End With

            'E-mail印刷
            'ユーザー制限
            With DCDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.MailReceive.MailReceivePrint.MailReceivePrintLimit
                ' vPrintLimit is created once, before the loop, and reused across all ten
                ' iterations. Each iteration changes its Index and adds its Copy, so fields set on
                ' it in one iteration stay set in the next unless overwritten.
                Dim vPrintLimit As New DataObjectV67.Device.AdminSetting.Network.Parameter.CPrintLimit
                ' The permission address list is replaced with a new one before the loop, so the
                ' ten entries added below are the whole list.
                .PermissionAddressList = New DataObjectV67.Device.AdminSetting.Network.Parameter.CPrintLimitList
                ' Index runs from 0 to 9 and is stored as Index + 1, so the entries carry "1" to
                ' "10". For Index = 0 the first entry gets "1".
                For Index As Integer = 0 To 9
                    vPrintLimit.Index = (Index + 1).ToString
                    ' Before each add, the list built so far is searched for an entry with the
                    ' same Index, and its Address is copied onto vPrintLimit. The For Each
                    ' finishes before the Add, so the list is not changed while it is being
                    ' enumerated.
                    For Each vPL As DataObjectV67.Device.AdminSetting.Network.Parameter.CPrintLimit In .PermissionAddressList
                        If vPL.Index = vPrintLimit.Index Then
                            vPrintLimit.Address = vPL.Address
                        End If
                    Next
                    ' The list receives vPrintLimit.Copy rather than vPrintLimit itself, which is
                    ' changed again on the next iteration.
                    .PermissionAddressList.Add(vPrintLimit.Copy)
                Next
            End With

            'Eメール受信設定
            With DCDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.MailReceive
                ' Incoming mail uses 110 and 995, the standard POP3 and POP3 over SSL/TLS ports,
                ' with a TimeOut of "30", half the outgoing mail value.
                .ServerAddress = "0.0.0.0"
                .PortNo = "110"
                .SslTslPortNo = "995"
                .TimeOut = "30"
            End With

            'TCP Socket
            With DCDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.TcpSocket
                ' The three TCP socket ports are consecutive literals, 59158 to 59160. Keep them
                ' distinct from each other when changing any of them.
                .PortNo = "59158"
                .SslPortNo = "59159"
                .AsciiModePortNo = "59160"
            End With

            'NTPの設定
            With DCDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.Ntp
                .PollingTime = "60"
                .PortNo = "123"
            End With

            'アドレス帳宛先から選択しない設定 161031
            With DCDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.OperationLevel
                ' Both address selection options under OperationLevel are fixed strings, written
                ' independently of the address book sizes set above.
                .FromAddressLock2 = "PriorityUserAddr"
                .DirectEditAddressLock2 = "Off"
            End With

            'タイマー設定
            With DCDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.WeeklyTimer
                ' Seven weekly timer entries are added in order from Sunday to Saturday. idx 0
                ' gives "Sun" and idx 6 gives "Sat", so each entry's list position equals its
                ' Select Case index.
                For idx As Integer = 0 To 6
                    Dim week As New DataObjectV67.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                    With week
                        Select Case idx
                            Case 0 : .Week = "Sun"
                            Case 1 : .Week = "Mon"
                            Case 2 : .Week = "Tue"
                            Case 3 : .Week = "Wed"
                            Case 4 : .Week = "Thu"
                            Case 5 : .Week = "Fri"
                            Case 6 : .Week = "Sat"
                        End Select
                    End With
                    ' Each CWeeklyTimerSetting is added directly. A new one is created per
                    ' iteration, so the seven entries do not share state.
                    .WeeklyTimerSettingList.Add(week)
                Next
            End With

            'ソフトウェアキーのをすべてつける
            With DCDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel.SoftKeySetting
                ' Six soft keys are added in Select Case order. idx 1 and idx 2 both get
                ' "Browser", so that key appears twice in SoftkeyList.
                For idx As Integer = 0 To 5
                    Dim mKey As New DataObjectV67.Device.AdminSetting.Permanent.Parameter.CSoftKey
                    Select Case idx
                        Case 0 : mKey.Key = "Copy"
                        Case 1 : mKey.Key = "Browser"
                        Case 2 : mKey.Key = "Browser"
                        Case 3 : mKey.Key = "FaxScan"
                        Case 4 : mKey.Key = "Interrupt"
                        Case 5 : mKey.Key = "Fax"
                    End Select
                    ' Each soft key is a new CSoftKey added directly, so list position 0 to 5
                    ' matches the idx that chose its name.
                    .SoftkeyList.Add(mKey)
                Next
            End With
            ' The four application keys repeat the first four soft key names in the same order,
            ' including the two "Browser" entries.
            With DCDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel.ApplicationKey
                .Key1 = "Copy"
                .Key2 = "Browser"
                .Key3 = "Browser"
                .Key4 = "FaxScan"
            End With

            ' KeyMode "None" is set on the system permanent settings outside any With block,
            ' independent of the dialogs.
            DCDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.SystemPermanentSetting.KeyMode = "None"


            'プロトコルの有効/無効設定 161031
            With DCDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting
                'IP Protocol Address
                With .TcpipGeneral.Address
                    ' Four auto-configuration entries are added with Index "1" to "4" and names
                    ' DHCP, BOOTP, ARP/PING and AUTOIP, in that order. Index is always idx + 1, so
                    ' idx 2 gives Index "3" and "ARP/PING".
                    For idx As Integer = 0 To 3
                        Dim associateconfig As New DataObjectV67.Device.AdminSetting.Network.Parameter.CAutoConfig

                        associateconfig.Index = (idx + 1).ToString
                        Select Case idx
                            Case 0 : associateconfig.Name = "DHCP"
                            Case 1 : associateconfig.Name = "BOOTP"
                            Case 2 : associateconfig.Name = "ARP/PING"
                            Case 3 : associateconfig.Name = "AUTOIP"
                        End Select

                        ' Each CAutoConfig is added right after its name is chosen. A new instance
                        ' per iteration keeps the four entries independent.
                        .AutoConfigList.Add(associateconfig)
                    Next
                End With

                'DNSサーバー設定
                With .TcpipGeneral.Dns
                    ' Eight DNS search domain entries are added with no index or value set, unlike
                    ' most lists built here.
                    For idx As Integer = 0 To 7
                        Dim suffix As New DataObjectV67.Device.AdminSetting.Network.Parameter.CDnsSearchDomain
                        .DnsSearchDomainList.Add(suffix)
                    Next

                    ' Eight DNS servers are added and each one is then reached by position.
                    ' DNSServerList(idx) after the Add refers to the new entry only if the list
                    ' was empty before the loop. If it held entries already, the address would go
                    ' to an older one.
                    For idx As Integer = 0 To 7
                        Dim dns As New DataObjectV67.Device.AdminSetting.Network.Parameter.CDnsServer
                        .DNSServerList.Add(dns)
                        .DNSServerList(idx).IpAddress = "0.0.0.0"
                    Next
                End With

                'Raw Port
                With .RawPort
                    'ポート番号
                    For idx As Integer = 0 To 5
                        ' Six raw port entries get Index "1" to "6". The first uses 9100, the
                        ' usual raw printing port, and the others use 9112 to 9116.
                        Dim mPort As New DataObjectV67.Device.AdminSetting.Network.Parameter.CPortSetting
                        With mPort
                            .Index = (idx + 1).ToString
                            Select Case idx
                                Case 0 : .PortNo = "9100"
                                Case 1 : .PortNo = "9112"
                                Case 2 : .PortNo = "9113"
                                Case 3 : .PortNo = "9114"
                                Case 4 : .PortNo = "9115"
                                Case 5 : .PortNo = "9116"
                            End Select
                        End With
                        ' Each port setting is a new object added after its Select, so the list
                        ' order follows idx and matches the Index values.
                        .PortSettingList.Add(mPort)
                    Next
                End With

                'IPフィルタリング
                With .IPFiltering
                    For idx As Integer = 0 To 4
                        Dim admAdr As New DataObjectV67.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
                        admAdr.Index = (idx + 1).ToString
                        .Admission.AddressRangeList.Add(admAdr)
                        .Admission.AddressRangeList(idx).StartAddress = "0.0.0.0"
                        .Admission.AddressRangeList(idx).EndAddress = "0.0.0.0"
                    Next
                    ' The rejection ranges are built from separate new instances. If one admAdr
                    ' object were shared between the admission and rejection lists, editing one
                    ' range would change both.
                    For idx As Integer = 0 To 4
                        Dim admAdr As New DataObjectV67.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
                        admAdr.Index = (idx + 1).ToString
                        .Rejection.AddressRangeList.Add(admAdr)
                        .Rejection.AddressRangeList(idx).StartAddress = "0.0.0.0"
                        .Rejection.AddressRangeList(idx).EndAddress = "0.0.0.0"
                    Next
                    For idx As Integer = 0 To 4
                        Dim admAdr As New DataObjectV67.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
                        admAdr.Index = (idx + 1).ToString
                        .IPv6Admission.AddressRangeList.Add(admAdr)
                        .IPv6Admission.AddressRangeList(idx).StartAddress = "::"
                        .IPv6Admission.AddressRangeList(idx).EndAddress = "::"
                    Next
                    For idx As Integer = 0 To 4
                        Dim admAdr As New DataObjectV67.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
                        admAdr.Index = (idx + 1).ToString
                        .IPv6Rejection.AddressRangeList.Add(admAdr)
                        .IPv6Rejection.AddressRangeList(idx).StartAddress = "::"
                        .IPv6Rejection.AddressRangeList(idx).EndAddress = "::"
                    Next
                End With

                'Windowsネットワーク
                With .WindowsNetwork
                    'WINSサーバー
                    'サーバーアドレスの追加
                    With .Wins
                        For idx As Integer = 0 To 1
                            Dim win As New DataObjectV67.Device.AdminSetting.Network.Parameter.CWinsServer
                            win.Index = (idx + 1).ToString
                            .WinsServerList.Add(win)
                            .WinsServerList(idx).IpAddress = "0.0.0.0"
                        Next
                        ' Priority is set after the loop by position, so "Primary" goes to the
                        ' entry with Index "1" and "Secondary" to Index "2".
                        .WinsServerList(0).Priority = "Primary"
                        .WinsServerList(1).Priority = "Secondary"
                    End With
                End With

                With .Ldap
                    ' Five LDAP servers are created, each with its own one-entry
                    ' AuthenticationUserList whose user has Index "1". Each server is then
                    ' configured by position, so ServerList(idx) must be the server just added,
                    ' which needs the list to start empty.
                    For idx As Integer = 0 To 4
                        Dim ldap As New DataObjectV67.Device.AdminSetting.Network.Parameter.CLdapServer
                        Dim auther As New DataObjectV67.Device.AdminSetting.Network.Parameter.CAuthenticationUser
                        With auther
                            .Index = "1"
                        End With
                        With ldap
                            .Index = (idx + 1).ToString
                            ' Each server gets a new CAuthenticationUser, so editing the user of
                            ' one server does not touch the others.
                            .AuthenticationUserList.Add(auther)
                        End With
                        .ServerList.Add(ldap)
                        .ServerList(idx).ServerAddress = "0.0.0.0"
                        ' Port "389" and SslPortNo "636" are the standard LDAP and LDAP over SSL
                        ' ports.
                        .ServerList(idx).PortNo = "389"
                        .ServerList(idx).SslPortNo = "636"

                        'Current machine support LDAP search
                        If DCDevice.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.AppOption.IsSupportSearchLdap Then
                            ' MaxResult depends on IsSupportSearchLdap, read from
                            ' DCDevice.DeviceData rather than DeviceDataB02: "10" when the flag is
                            ' true, "100" otherwise. Nothing in this method sets that flag, so the
                            ' outcome follows its value on the new object.
                            .ServerList(idx).MaxResult = "10"
                        Else
                            .ServerList(idx).MaxResult = "100"
                        End If
                        ' Each LDAP server gets a TimeOut of "60". Search attribute auth
                        ' permission is then switched on for every server in the same iteration.
                        .ServerList(idx).TimeOut = "60"
                        '[10026-0]
                        .ServerList(idx).SearchAttributeAuth.IsPermission = True
                        '[10026-0]
                    Next
                End With

                'IPPの設定
                With .Ipp
                    ' Six printer URI entries are created with only Index "1" to "6" set.
                    For idx As Integer = 0 To 5
                        Dim pUri As New DataObjectV67.Device.AdminSetting.Network.Parameter.CPrinterUri
                        pUri.Index = (idx + 1).ToString
                        .PrinterUriList.Add(pUri)
                    Next
                    ' Six IPP operation entries list PrintJob, ValidateJob, CancelJob,
                    ' GetJobAttributes, GetJobs and GetPrinterAttributes, with Index "1" to "6" in
                    ' that order. These names correspond to standard IPP operations.
                    For idx As Integer = 0 To 5
                        Dim opera As New DataObjectV67.Device.AdminSetting.Network.Parameter.COperation
                        With opera
                            .Index = (idx + 1).ToString
                            Select Case idx
                                Case 0 : .Type = "PrintJob"
                                Case 1 : .Type = "ValidateJob"
                                Case 2 : .Type = "CancelJob"
                                Case 3 : .Type = "GetJobAttributes"
                                Case 4 : .Type = "GetJobs"
                                Case 5 : .Type = "GetPrinterAttributes"
                            End Select
                        End With
                        .OperationList.Add(opera)
                    Next
                End With

                'SNMPの設定
                With .Snmp
                    ' SNMP uses UDP port "161", the standard SNMP agent port.
                    .UdpPortNo = "161"

                    ' Two communities are added. Index "1" is ReadWrite named "private" and Index
                    ' "2" is ReadOnly named "public", the conventional SNMP community names.
                    For idx As Integer = 0 To 1
                        Dim naz As New DataObjectV67.Device.AdminSetting.Network.Parameter.CCommunity
                        With naz
                            .Index = (idx + 1).ToString
                            Select Case idx
                                Case 0
                                    .AccessRight = "ReadWrite"
                                    .CommunityName = "private"
                                Case 1
                                    .AccessRight = "ReadOnly"
                                    .CommunityName = "public"
                            End Select
                        End With
                        .CommunityList.Add(naz)
                    Next

                    ' Three SNMP users are added with ReadWrite, ReadOnly and Discovery access,
                    ' indexed "1" to "3" in that order.
                    For idx As Integer = 0 To 2
                        Dim sekai As New DataObjectV67.Device.AdminSetting.Network.Parameter.CSnmpUser
                        With sekai
                            .Index = (idx + 1).ToString
                            Select Case idx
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
                        .UserList.Add(sekai)
                    Next
                End With

                With .Smime
                    ' S/MIME IsCondition is switched on with no further S/MIME values set here.
                    .IsCondition = True
                End With

                'Eメール受信設定のEメール受信(SMTP)の設定
                With .MailReceiveSmtp
                    ' SMTP mail receive is enabled. It is given ten auth setting entries and fifty
                    ' admission and fifty rejection domain entries, each list indexed from "1"
                    ' with no other fields set.
                    .IsEnable = True
                    With .MailReceiveSmtpAuthentication
                        '最大10件
                        For idx As Integer = 1 To 10
                            Dim smtpResp As New DataObjectV67.Device.AdminSetting.Network.Parameter.CMailReceiveSmtpAuthSetting
                            With smtpResp
                                .Index = idx.ToString
                            End With
                            .SmtpAuthSettingList.Add(smtpResp)
                        Next
                    End With

                    '許可ドメインの設定
                    With .DomainFilter.AdmissionDomain
                        '最大50件
                        For idx As Integer = 1 To 50
                            ' The admission and rejection domain lists each use their own new
                            ' CMailReceiveSmtpDomainInfo objects, so the two lists share no
                            ' entries.
                            Dim admResp As New DataObjectV67.Device.AdminSetting.Network.Parameter.CMailReceiveSmtpDomainInfo
                            With admResp
                                .Index = idx.ToString
                            End With
                            .DomainInfoList.Add(admResp)
                        Next
                    End With

                    '拒否ドメインの設定
                    With .DomainFilter.RejectionDomain
                        '最大50件
                        For idx As Integer = 1 To 50
                            Dim rejResp As New DataObjectV67.Device.AdminSetting.Network.Parameter.CMailReceiveSmtpDomainInfo
                            With rejResp
                                .Index = idx.ToString
                            End With
                            .DomainInfoList.Add(rejResp)
                        Next
                    End With
                End With

                'TCP/IP設定PcIpsec
                With .TcpipGeneral.Ipsec     'IP Security
                    ' IPsec IsEnable is False, and the Diffie-Hellman, security association,
                    ' address, protocol and policy lists below are still filled.
                    .IsEnable = False
                    With .Ike2.DiffieHellman
                        ' splus counts alongside idx and gives the four Diffie-Hellman entries
                        ' Index "1" to "4". At each assignment it equals idx + 1.
                        Dim splus As Integer = 1
                        For idx As Integer = 0 To 4 - 1
                            Dim dh As New DataObjectV67.Device.AdminSetting.Network.Parameter.CDiffieHellmanInfo
                            With dh
                                .Index = (splus).ToString
                                splus += 1
                            End With
                            .DiffieHellmanList.Add(dh)
                        Next
                        ' Only the first Diffie-Hellman entry is given a group, "Group1". The
                        ' other three keep whatever group value their constructor set.
                        .DiffieHellmanList(0).DiffieHellmanGroup = "Group1"
                    End With

                    'IPSecセキュリティアソシエーション
                    With .IpsecSa
                        ' Ten security association entries get Index "1" to "10" through idxplus.
                        ' Each one also gets its own four Diffie-Hellman entries indexed "1" to
                        ' "4" through eli, and the first of those is set to "Group1", the same
                        ' layout as the IKE list above.
                        Dim idxplus As Integer = 1
                        For idx As Integer = 0 To 10 - 1
                            Dim ipsecsa As New DataObjectV67.Device.AdminSetting.Network.Parameter.CIpsecSaInfo
                            With ipsecsa
                                .Index = (idxplus).ToString
                                idxplus += 1
                                For eli As Integer = 1 To 4
                                    Dim dh As New DataObjectV67.Device.AdminSetting.Network.Parameter.CDiffieHellmanInfo
                                    With dh
                                        .Index = eli.ToString
                                    End With
                                    .DiffieHellman2.DiffieHellmanList.Add(dh)
                                Next
                                ' DiffieHellmanList(0) points at the first of the four entries
                                ' just added to this association, provided that its DiffieHellman2
                                ' list was empty beforehand.
                                .DiffieHellman2.DiffieHellmanList(0).DiffieHellmanGroup = "Group1"
                            End With
                            .IpsecSaInfoList.Add(ipsecsa)
                        Next
                    End With

                    '相手アドレス指定
                    With .CorrespondencePartAddress
                        ' Correspondence address, protocol assign and policy lists each get ten
                        ' entries with Index "1" to "10". Each With block declares its own
                        ' idxplus, so the counters do not interfere.
                        Dim idxplus As Integer = 1
                        For idx As Integer = 0 To 10 - 1
                            Dim pfs As New DataObjectV67.Device.AdminSetting.Network.Parameter.CPfsInfo
                            With pfs
                                .Index = (idxplus).ToString
                                idxplus += 1
                            End With
                            .PfsInfoList.Add(pfs)
                        Next
                    End With
                    'プロトコル指定
                    With .ProtocolAssign
                        Dim idxplus As Integer = 1
                        For idx As Integer = 0 To 10 - 1
                            Dim protocol As New DataObjectV67.Device.AdminSetting.Network.Parameter.CProtocolAssignInfo
                            With protocol
                                .Index = (idxplus).ToString
                                idxplus += 1
                            End With
                            .ProtocolAssignList.Add(protocol)
                        Next
                    End With
                    'IPSecポリシー
                    With .IpsecPolicy
                        Dim idxplus As Integer = 1
                        For idx As Integer = 0 To 10 - 1
                            Dim secpolicy As New DataObjectV67.Device.AdminSetting.Network.Parameter.CIpsecPolicyInfo
                            With secpolicy
                                .Index = (idxplus).ToString
                                idxplus += 1
                            End With
                            .IpsecPolicyList.Add(secpolicy)
                        Next
                    End With
                End With

                'WebService設定
                With .WebService.DpwsExtensionSetting

                    ' ItemClear empties the proxy list first, so exactly three proxy settings with
                    ' Index "1" to "3" remain after the loop, regardless of what the list held
                    ' before.
                    .ProxySettingList.ItemClear()
                    ' プロキシ設定 追加
                    For i As Integer = 0 To 3 - 1
                        Dim ProxySetting As New DataObjectV67.Device.AdminSetting.Network.Parameter.CProxySetting
                        With ProxySetting
                            .Index = (i + 1).ToString
                        End With
                        .ProxySettingList.Add(ProxySetting)
                    Next
                End With

            End With

            'アドレス帳（候補）のグループ宛先登録件数
            With DCDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting
                ' Twenty refer licence groups are added with ReferGroupNo "1" to "20", without
                ' padding.
                For idx As Integer = 1 To 20
                    Dim mReferLicenceGroup As New DataObjectV67.Device.AdminSetting.Permanent.Parameter.CReferLicenceGroup
                    With mReferLicenceGroup
                        .ReferGroupNo = idx.ToString
                    End With
                    .ReferLicenceSetting.ReferLicenceGroupList.Add(mReferLicenceGroup)
                Next
            End With

            'DeviceAdminSetting
            '認証デバイス装着
            With DCDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption
                ' This block resets the card hardware. The card and loadable devices are set to
                ' "Off", the biometric device to "Off" with an empty type, and ten EnableCardType
                ' flags to False. It must stay before the AuthDataType Select further down, which
                ' turns the matching devices and flags back on. Moving it after that Select would
                ' leave every card device off.
                .CardAuthenticationDevice = "Off"
                .LoadableDevice = "Off"
                .BiometricAuthenticationDevice = "Off"
                .BiometricAuthDeviceType = ""
                With .EnableCardType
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

            ' The auth-method branch and the AuthDataType follow-up both sit inside this With
            ' block. The follow-up reads the AuthDeviceSetting that the branch has just written.
            With DCDevice.DeviceDataB02.DeviceAdminSetting
                With .PermanentSetting.AuthDeviceSetting
                    ' IsPrinterJobStoreMode is reset to False before the branch. Only the two
                    ' biometric branches set it back to True.
                    .IsPrinterJobStoreMode = False
                    ' This Select fills DeviceAuthMethod, CardType, the card action and
                    ' SecurityLevel "3" for the chosen method. For card methods it also adds
                    ' EnableCardType to EnableCardTypeList. An authMethod with no matching Case
                    ' leaves these fields as constructed.
                    Select Case authMethod
                        ' NoSetting sets DeviceAuthMethod to "None" but still writes CardType
                        ' "Felica" and SecurityLevel "3", so those fields have a value even when
                        ' device authentication is off. Nothing is added to EnableCardTypeList.
                        Case FLocalFileSettingMs2.DeviceAuthMethodType.NoSetting
                            .DeviceAuthMethod = "None"
                            .CardAuthSetting.CardType = "Felica"
                            .BiometricAuthSetting.SecurityLevel = "3"                   'security default value
                            '機器認証+IDカード(プリンタ)
                        Case FLocalFileSettingMs2.DeviceAuthMethodType.BiometricAuth101
                            ' The two biometric choices differ only in BiometricAuthDeviceType,
                            ' "Au101" or "Au102". Both use "OneOnMulti", turn the alarm sound on
                            ' and set IsPrinterJobStoreMode. The device type written here is read
                            ' back in the AuthDataType Select below and copied into LoadingOption.
                            .DeviceAuthMethod = "BiometricAuth"
                            .CardAuthSetting.CardType = "Felica"
                            .BiometricAuthSetting.SecurityLevel = "3"                   'security default value
                            .BiometricAuthSetting.IsAlarmSound = True
                            .BiometricAuthSetting.BioActionSetting = "OneOnMulti"
                            .IsPrinterJobStoreMode = True
                            .BiometricAuthSetting.BiometricAuthDeviceType = "Au101"
                        Case FLocalFileSettingMs2.DeviceAuthMethodType.BiometricAuth102
                            .DeviceAuthMethod = "BiometricAuth"
                            .CardAuthSetting.CardType = "Felica"
                            .BiometricAuthSetting.SecurityLevel = "3"                   'security default value
                            .BiometricAuthSetting.IsAlarmSound = True
                            .BiometricAuthSetting.BioActionSetting = "OneOnMulti"
                            .IsPrinterJobStoreMode = True
                            .BiometricAuthSetting.BiometricAuthDeviceType = "Au102"
                            'メインSW＋IDカード(プリンタ)
                        Case FLocalFileSettingMs2.DeviceAuthMethodType.CardAuth
                            ' CardAuth sets card authentication with CardType "Felica" and action
                            ' "CardOnly". Unlike the CardTypeFelica branch right after it, it adds
                            ' nothing to EnableCardTypeList.
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "Felica"
                            .CardAuthSetting.CardActionSetting = "CardOnly"
                            .BiometricAuthSetting.SecurityLevel = "3"                   'security default value
                            'IDカード(MFP制御パネル)
                        Case FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeFelica
                            ' From here on each card branch follows one pattern: DeviceAuthMethod
                            ' "CardAuth", a CardType string, action "CardOnly", SecurityLevel "3",
                            ' and the shared EnableCardType given that same CardType string and
                            ' added to EnableCardTypeList. For example, CardTypeHID uses "Hid" and
                            ' CardTypeHIDiClass uses "HidIClass" in both places.
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "Felica"
                            .CardAuthSetting.CardActionSetting = "CardOnly"
                            .BiometricAuthSetting.SecurityLevel = "3"                   'security default value
                            EnableCardType.CardType = "Felica"
                            .CardAuthSetting.EnableCardTypeList.Add(EnableCardType)
                        Case FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeMifare
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "Mifare"
                            .CardAuthSetting.CardActionSetting = "CardOnly"
                            .BiometricAuthSetting.SecurityLevel = "3"                   'security default value
                            EnableCardType.CardType = "Mifare"
                            .CardAuthSetting.EnableCardTypeList.Add(EnableCardType)
                        Case FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeHID
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "Hid"
                            .CardAuthSetting.CardActionSetting = "CardOnly"
                            .BiometricAuthSetting.SecurityLevel = "3"                   'security default value
                            EnableCardType.CardType = "Hid"
                            .CardAuthSetting.EnableCardTypeList.Add(EnableCardType)
                        Case FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeMultiple
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "Multiple"
                            .CardAuthSetting.CardActionSetting = "CardOnly"
                            .BiometricAuthSetting.SecurityLevel = "3"                   'security default value
                            EnableCardType.CardType = "Multiple"
                            .CardAuthSetting.EnableCardTypeList.Add(EnableCardType)
                            'HIDiClass
                        Case FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeHIDiClass
                            ' The HidIClass branch also writes the ID length collected by its
                            ' dialog into CardAuthAttributeSetting.HidIClass.IdLength, unchanged
                            ' from the text the dialog returned.
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "HidIClass"
                            .CardAuthSetting.CardActionSetting = "CardOnly"
                            .BiometricAuthSetting.SecurityLevel = "3"                   'security default value
                            .CardAuthSetting.CardAuthAttributeSetting.HidIClass.IdLength = strHidIClassIdLength

                            .CardAuthSetting.CardAuthAttributeSetting.FelicaPrivate.LoadableDriverData = "Exist"
                            EnableCardType.CardType = "HidIClass"
                            .CardAuthSetting.EnableCardTypeList.Add(EnableCardType)
                        Case FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeFcfGeneral
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "FcfGeneral"
                            .CardAuthSetting.CardActionSetting = "CardOnly"
                            .BiometricAuthSetting.SecurityLevel = "3"                   'security default value
                            EnableCardType.CardType = "FcfGeneral"
                            .CardAuthSetting.EnableCardTypeList.Add(EnableCardType)
                        Case FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeFcfCampus
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "FcfCampus"
                            .CardAuthSetting.CardActionSetting = "CardOnly"
                            .BiometricAuthSetting.SecurityLevel = "3"                   'security default value
                            EnableCardType.CardType = "FcfCampus"
                            .CardAuthSetting.EnableCardTypeList.Add(EnableCardType)
                        Case FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeSsfc
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "Ssfc"
                            .CardAuthSetting.CardActionSetting = "CardOnly"
                            .CardAuthSetting.CardAuthAttributeSetting.FelicaPrivate.LoadableDriverData = "Exist"
                            .BiometricAuthSetting.SecurityLevel = "3"                   'security default value
                            EnableCardType.CardType = "Ssfc"
                            .CardAuthSetting.EnableCardTypeList.Add(EnableCardType)
                        ' MifarePid copies all four values from the MifarePid dialog into
                        ' CardAuthAttributeSetting.MifarePid. Because that dialog always ran for
                        ' this method, the "1" and "0" starting values of strKeyNo and strBlockNo
                        ' have already been replaced by its results.
                        Case FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeMifarePid
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "MifarePid"
                            .CardAuthSetting.CardActionSetting = "CardOnly"
                            .BiometricAuthSetting.SecurityLevel = "3"
                            .CardAuthSetting.CardAuthAttributeSetting.MifarePid.MifareKey1 = strMifareKey1
                            .CardAuthSetting.CardAuthAttributeSetting.MifarePid.MifareKey2 = strMifareKey2
                            .CardAuthSetting.CardAuthAttributeSetting.MifarePid.BlockNo = strBlockNo
                            .CardAuthSetting.CardAuthAttributeSetting.MifarePid.KeyNo = strKeyNo
                            EnableCardType.CardType = "MifarePid"
                            .CardAuthSetting.EnableCardTypeList.Add(EnableCardType)
                        ' LegicPid writes IdStamp and PidLength from its dialog into
                        ' CardAuthAttributeSetting.LegicPid before adding the enable-card entry.
                        Case FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeLegicPid
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "LegicPid"
                            .CardAuthSetting.CardActionSetting = "CardOnly"
                            .BiometricAuthSetting.SecurityLevel = "3"                   'security default value
                            .CardAuthSetting.CardAuthAttributeSetting.LegicPid.IdStamp = strLegicIdStamp
                            .CardAuthSetting.CardAuthAttributeSetting.LegicPid.PidLength = strLegicPidLength
                            EnableCardType.CardType = "LegicPid"
                            .CardAuthSetting.EnableCardTypeList.Add(EnableCardType)
                        ' FelicaPrivate is the branch that uses the key form's result.
                        ' LoadableDriverData gets strFelicaPivateLoadableDriverData, which is
                        ' still at its initial value if the picker or the key form was cancelled
                        ' or threw.
                        Case FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeFelicaPrivate
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "FelicaPrivate"
                            .CardAuthSetting.CardActionSetting = "CardOnly"
                            .BiometricAuthSetting.SecurityLevel = "3"                   'security default value
                            .CardAuthSetting.CardAuthAttributeSetting.FelicaPrivate.LoadableDriverData = strFelicaPivateLoadableDriverData
                            EnableCardType.CardType = "FelicaPrivate"
                            .CardAuthSetting.EnableCardTypeList.Add(EnableCardType)
                        ' Android uses the common card pattern with the "Android" CardType. Its
                        ' LoadingOption flag EnableAndroid was set True at the start and is not in
                        ' the reset block, so it stays True.
                        Case FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeAndroid
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "Android"
                            .CardAuthSetting.CardActionSetting = "CardOnly"
                            .BiometricAuthSetting.SecurityLevel = "3"                   'security default value
                            EnableCardType.CardType = "Android"
                            .CardAuthSetting.EnableCardTypeList.Add(EnableCardType)
                        ' The _116_Indala member writes the same "ExtraCardType_116" strings as
                        ' the plain _116 member further down, so both selections produce the same
                        ' authentication data. This member is not in the earlier file-picker
                        ' Select, so choosing it opens no dialog after the first form.
                        Case FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_116_Indala
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_116"
                            .CardAuthSetting.CardActionSetting = "CardOnly"
                            .BiometricAuthSetting.SecurityLevel = "3"                   'security default value
                            EnableCardType.CardType = "ExtraCardType_116"
                            .CardAuthSetting.EnableCardTypeList.Add(EnableCardType)
                        ' Likewise, _117_Text writes "ExtraCardType_117", the same strings as
                        ' CardTypeExtraCardType_117, and skips the file picker.
                        Case FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_117_Text
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_117"
                            .CardAuthSetting.CardActionSetting = "CardOnly"
                            .BiometricAuthSetting.SecurityLevel = "3"                   'security default value
                            EnableCardType.CardType = "ExtraCardType_117"
                            .CardAuthSetting.EnableCardTypeList.Add(EnableCardType)
                        ' The numbered branches from _100 to _255 each write "ExtraCardType_"
                        ' followed by the member's number, both as CardType and as the enable-card
                        ' type. For example, _100 gives "ExtraCardType_100" and _200 gives
                        ' "ExtraCardType_200". Every one of these members went through the file
                        ' picker and key form earlier.
                        Case FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_100
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_100"
                            .CardAuthSetting.CardActionSetting = "CardOnly"
                            .BiometricAuthSetting.SecurityLevel = "3"                   'security default value
                            EnableCardType.CardType = "ExtraCardType_100"
                            .CardAuthSetting.EnableCardTypeList.Add(EnableCardType)
                        Case FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_101
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_101"
                            .CardAuthSetting.CardActionSetting = "CardOnly"
                            .BiometricAuthSetting.SecurityLevel = "3"                   'security default value
                            EnableCardType.CardType = "ExtraCardType_101"
                            .CardAuthSetting.EnableCardTypeList.Add(EnableCardType)
                        Case FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_102
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_102"
                            .CardAuthSetting.CardActionSetting = "CardOnly"
                            .BiometricAuthSetting.SecurityLevel = "3"                   'security default value
                            EnableCardType.CardType = "ExtraCardType_102"
                            .CardAuthSetting.EnableCardTypeList.Add(EnableCardType)
                        Case FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_103
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_103"
                            .CardAuthSetting.CardActionSetting = "CardOnly"
                            .BiometricAuthSetting.SecurityLevel = "3"                   'security default value
                            EnableCardType.CardType = "ExtraCardType_103"
                            .CardAuthSetting.EnableCardTypeList.Add(EnableCardType)
                        Case FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_104
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_104"
                            .CardAuthSetting.CardActionSetting = "CardOnly"
                            .BiometricAuthSetting.SecurityLevel = "3"                   'security default value
                            EnableCardType.CardType = "ExtraCardType_104"
                            .CardAuthSetting.EnableCardTypeList.Add(EnableCardType)
                        Case FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_105
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_105"
                            .CardAuthSetting.CardActionSetting = "CardOnly"
                            .BiometricAuthSetting.SecurityLevel = "3"                   'security default value
                            EnableCardType.CardType = "ExtraCardType_105"
                            .CardAuthSetting.EnableCardTypeList.Add(EnableCardType)
                        Case FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_106
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_106"
                            .CardAuthSetting.CardActionSetting = "CardOnly"
                            .BiometricAuthSetting.SecurityLevel = "3"                   'security default value
                            EnableCardType.CardType = "ExtraCardType_106"
                            .CardAuthSetting.EnableCardTypeList.Add(EnableCardType)
                        Case FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_107
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_107"
                            .CardAuthSetting.CardActionSetting = "CardOnly"
                            .BiometricAuthSetting.SecurityLevel = "3"                   'security default value
                            EnableCardType.CardType = "ExtraCardType_107"
                            .CardAuthSetting.EnableCardTypeList.Add(EnableCardType)
                        Case FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_108
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_108"
                            .CardAuthSetting.CardActionSetting = "CardOnly"
                            .BiometricAuthSetting.SecurityLevel = "3"                   'security default value
                            EnableCardType.CardType = "ExtraCardType_108"
                            .CardAuthSetting.EnableCardTypeList.Add(EnableCardType)
                        Case FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_109
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_109"
                            .CardAuthSetting.CardActionSetting = "CardOnly"
                            .BiometricAuthSetting.SecurityLevel = "3"                   'security default value
                            EnableCardType.CardType = "ExtraCardType_109"
                            .CardAuthSetting.EnableCardTypeList.Add(EnableCardType)
                        Case FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_110
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_110"
                            .CardAuthSetting.CardActionSetting = "CardOnly"
                            .BiometricAuthSetting.SecurityLevel = "3"                   'security default value
                            EnableCardType.CardType = "ExtraCardType_110"
                            .CardAuthSetting.EnableCardTypeList.Add(EnableCardType)
                        Case FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_111
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_111"
                            .CardAuthSetting.CardActionSetting = "CardOnly"
                            .BiometricAuthSetting.SecurityLevel = "3"                   'security default value
                            EnableCardType.CardType = "ExtraCardType_111"
                            .CardAuthSetting.EnableCardTypeList.Add(EnableCardType)
                        Case FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_112
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_112"
                            .CardAuthSetting.CardActionSetting = "CardOnly"
                            .BiometricAuthSetting.SecurityLevel = "3"                   'security default value
                            EnableCardType.CardType = "ExtraCardType_112"
                            .CardAuthSetting.EnableCardTypeList.Add(EnableCardType)
                        Case FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_113
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_113"
                            .CardAuthSetting.CardActionSetting = "CardOnly"
                            .BiometricAuthSetting.SecurityLevel = "3"                   'security default value
                            EnableCardType.CardType = "ExtraCardType_113"
                            .CardAuthSetting.EnableCardTypeList.Add(EnableCardType)
                        Case FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_114
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_114"
                            .CardAuthSetting.CardActionSetting = "CardOnly"
                            .BiometricAuthSetting.SecurityLevel = "3"                   'security default value
                            EnableCardType.CardType = "ExtraCardType_114"
                            .CardAuthSetting.EnableCardTypeList.Add(EnableCardType)
                        Case FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_115
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_115"
                            .CardAuthSetting.CardActionSetting = "CardOnly"
                            .BiometricAuthSetting.SecurityLevel = "3"                   'security default value
                            EnableCardType.CardType = "ExtraCardType_115"
                            .CardAuthSetting.EnableCardTypeList.Add(EnableCardType)
                        ' _116 produces the same authentication output as _116_Indala above. The
                        ' only difference between the two selections is that this member went
                        ' through the file picker and key form first.
                        Case FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_116
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_116"
                            .CardAuthSetting.CardActionSetting = "CardOnly"
                            .BiometricAuthSetting.SecurityLevel = "3"                   'security default value
                            EnableCardType.CardType = "ExtraCardType_116"
                            .CardAuthSetting.EnableCardTypeList.Add(EnableCardType)
                        ' _117 mirrors _117_Text in the same way: identical strings written here,
                        ' with the picker shown only for this numbered member.
                        Case FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_117
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_117"
                            .CardAuthSetting.CardActionSetting = "CardOnly"
                            .BiometricAuthSetting.SecurityLevel = "3"                   'security default value
                            EnableCardType.CardType = "ExtraCardType_117"
                            .CardAuthSetting.EnableCardTypeList.Add(EnableCardType)
                        Case FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_118
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_118"
                            .CardAuthSetting.CardActionSetting = "CardOnly"
                            .BiometricAuthSetting.SecurityLevel = "3"                   'security default value
                            EnableCardType.CardType = "ExtraCardType_118"
                            .CardAuthSetting.EnableCardTypeList.Add(EnableCardType)
                        Case FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_119
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_119"
                            .CardAuthSetting.CardActionSetting = "CardOnly"
                            .BiometricAuthSetting.SecurityLevel = "3"                   'security default value
                            EnableCardType.CardType = "ExtraCardType_119"
                            .CardAuthSetting.EnableCardTypeList.Add(EnableCardType)
                        Case FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_120
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_120"
                            .CardAuthSetting.CardActionSetting = "CardOnly"
                            .BiometricAuthSetting.SecurityLevel = "3"                   'security default value
                            EnableCardType.CardType = "ExtraCardType_120"
                            .CardAuthSetting.EnableCardTypeList.Add(EnableCardType)
                        Case FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_121
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_121"
                            .CardAuthSetting.CardActionSetting = "CardOnly"
                            .BiometricAuthSetting.SecurityLevel = "3"                   'security default value
                            EnableCardType.CardType = "ExtraCardType_121"
                            .CardAuthSetting.EnableCardTypeList.Add(EnableCardType)
                        Case FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_122
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_122"
                            .CardAuthSetting.CardActionSetting = "CardOnly"
                            .BiometricAuthSetting.SecurityLevel = "3"                   'security default value
                            EnableCardType.CardType = "ExtraCardType_122"
                            .CardAuthSetting.EnableCardTypeList.Add(EnableCardType)
                        Case FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_123
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_123"
                            .CardAuthSetting.CardActionSetting = "CardOnly"
                            .BiometricAuthSetting.SecurityLevel = "3"                   'security default value
                            EnableCardType.CardType = "ExtraCardType_123"
                            .CardAuthSetting.EnableCardTypeList.Add(EnableCardType)
                        Case FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_124
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_124"
                            .CardAuthSetting.CardActionSetting = "CardOnly"
                            .BiometricAuthSetting.SecurityLevel = "3"                   'security default value
                            EnableCardType.CardType = "ExtraCardType_124"
                            .CardAuthSetting.EnableCardTypeList.Add(EnableCardType)
                        Case FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_125
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_125"
                            .CardAuthSetting.CardActionSetting = "CardOnly"
                            .BiometricAuthSetting.SecurityLevel = "3"                   'security default value
                            EnableCardType.CardType = "ExtraCardType_125"
                            .CardAuthSetting.EnableCardTypeList.Add(EnableCardType)
                        Case FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_126
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_126"
                            .CardAuthSetting.CardActionSetting = "CardOnly"
                            .BiometricAuthSetting.SecurityLevel = "3"                   'security default value
                            EnableCardType.CardType = "ExtraCardType_126"
                            .CardAuthSetting.EnableCardTypeList.Add(EnableCardType)
                        Case FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_127
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_127"
                            .CardAuthSetting.CardActionSetting = "CardOnly"
                            .BiometricAuthSetting.SecurityLevel = "3"                   'security default value
                            EnableCardType.CardType = "ExtraCardType_127"
                            .CardAuthSetting.EnableCardTypeList.Add(EnableCardType)
                        Case FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_128
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_128"
                            .CardAuthSetting.CardActionSetting = "CardOnly"
                            .BiometricAuthSetting.SecurityLevel = "3"                   'security default value
                            EnableCardType.CardType = "ExtraCardType_128"
                            .CardAuthSetting.EnableCardTypeList.Add(EnableCardType)
                        Case FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_129
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_129"
                            .CardAuthSetting.CardActionSetting = "CardOnly"
                            .BiometricAuthSetting.SecurityLevel = "3"                   'security default value
                            EnableCardType.CardType = "ExtraCardType_129"
                            .CardAuthSetting.EnableCardTypeList.Add(EnableCardType)
                        Case FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_130
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_130"
                            .CardAuthSetting.CardActionSetting = "CardOnly"
                            .BiometricAuthSetting.SecurityLevel = "3"                   'security default value
                            EnableCardType.CardType = "ExtraCardType_130"
                            .CardAuthSetting.EnableCardTypeList.Add(EnableCardType)
                        Case FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_131
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_131"
                            .CardAuthSetting.CardActionSetting = "CardOnly"
                            .BiometricAuthSetting.SecurityLevel = "3"                   'security default value
                            EnableCardType.CardType = "ExtraCardType_131"
                            .CardAuthSetting.EnableCardTypeList.Add(EnableCardType)
                        Case FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_132
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_132"
                            .CardAuthSetting.CardActionSetting = "CardOnly"
                            .BiometricAuthSetting.SecurityLevel = "3"                   'security default value
                            EnableCardType.CardType = "ExtraCardType_132"
                            .CardAuthSetting.EnableCardTypeList.Add(EnableCardType)
                        Case FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_133
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_133"
                            .CardAuthSetting.CardActionSetting = "CardOnly"
                            .BiometricAuthSetting.SecurityLevel = "3"                   'security default value
                            EnableCardType.CardType = "ExtraCardType_133"
                            .CardAuthSetting.EnableCardTypeList.Add(EnableCardType)
                        Case FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_134
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_134"
                            .CardAuthSetting.CardActionSetting = "CardOnly"
                            .BiometricAuthSetting.SecurityLevel = "3"                   'security default value
                            EnableCardType.CardType = "ExtraCardType_134"
                            .CardAuthSetting.EnableCardTypeList.Add(EnableCardType)
                        Case FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_135
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_135"
                            .CardAuthSetting.CardActionSetting = "CardOnly"
                            .BiometricAuthSetting.SecurityLevel = "3"                   'security default value
                            EnableCardType.CardType = "ExtraCardType_135"
                            .CardAuthSetting.EnableCardTypeList.Add(EnableCardType)
                        Case FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_136
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_136"
                            .CardAuthSetting.CardActionSetting = "CardOnly"
                            .BiometricAuthSetting.SecurityLevel = "3"                   'security default value
                            EnableCardType.CardType = "ExtraCardType_136"
                            .CardAuthSetting.EnableCardTypeList.Add(EnableCardType)
                        Case FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_137
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_137"
                            .CardAuthSetting.CardActionSetting = "CardOnly"
                            .BiometricAuthSetting.SecurityLevel = "3"                   'security default value
                            EnableCardType.CardType = "ExtraCardType_137"
                            .CardAuthSetting.EnableCardTypeList.Add(EnableCardType)
                        Case FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_138
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_138"
                            .CardAuthSetting.CardActionSetting = "CardOnly"
                            .BiometricAuthSetting.SecurityLevel = "3"                   'security default value
                            EnableCardType.CardType = "ExtraCardType_138"
                            .CardAuthSetting.EnableCardTypeList.Add(EnableCardType)
                        Case FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_139
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_139"
                            .CardAuthSetting.CardActionSetting = "CardOnly"
                            .BiometricAuthSetting.SecurityLevel = "3"                   'security default value
                            EnableCardType.CardType = "ExtraCardType_139"
                            .CardAuthSetting.EnableCardTypeList.Add(EnableCardType)
                        Case FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_140
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_140"
                            .CardAuthSetting.CardActionSetting = "CardOnly"
                            .BiometricAuthSetting.SecurityLevel = "3"                   'security default value
                            EnableCardType.CardType = "ExtraCardType_140"
                            .CardAuthSetting.EnableCardTypeList.Add(EnableCardType)
                        Case FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_141
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_141"
                            .CardAuthSetting.CardActionSetting = "CardOnly"
                            .BiometricAuthSetting.SecurityLevel = "3"                   'security default value
                            EnableCardType.CardType = "ExtraCardType_141"
                            .CardAuthSetting.EnableCardTypeList.Add(EnableCardType)
                        Case FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_142
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_142"
                            .CardAuthSetting.CardActionSetting = "CardOnly"
                            .BiometricAuthSetting.SecurityLevel = "3"                   'security default value
                            EnableCardType.CardType = "ExtraCardType_142"
                            .CardAuthSetting.EnableCardTypeList.Add(EnableCardType)
                        Case FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_143
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_143"
                            .CardAuthSetting.CardActionSetting = "CardOnly"
                            .BiometricAuthSetting.SecurityLevel = "3"                   'security default value
                            EnableCardType.CardType = "ExtraCardType_143"
                            .CardAuthSetting.EnableCardTypeList.Add(EnableCardType)
                        Case FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_144
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_144"
                            .CardAuthSetting.CardActionSetting = "CardOnly"
                            .BiometricAuthSetting.SecurityLevel = "3"                   'security default value
                            EnableCardType.CardType = "ExtraCardType_144"
                            .CardAuthSetting.EnableCardTypeList.Add(EnableCardType)
                        Case FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_145
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_145"
                            .CardAuthSetting.CardActionSetting = "CardOnly"
                            .BiometricAuthSetting.SecurityLevel = "3"                   'security default value
                            EnableCardType.CardType = "ExtraCardType_145"
                            .CardAuthSetting.EnableCardTypeList.Add(EnableCardType)
                        Case FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_146
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_146"
                            .CardAuthSetting.CardActionSetting = "CardOnly"
                            .BiometricAuthSetting.SecurityLevel = "3"                   'security default value
                            EnableCardType.CardType = "ExtraCardType_146"
                            .CardAuthSetting.EnableCardTypeList.Add(EnableCardType)
                        Case FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_147
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_147"
                            .CardAuthSetting.CardActionSetting = "CardOnly"
                            .BiometricAuthSetting.SecurityLevel = "3"                   'security default value
                            EnableCardType.CardType = "ExtraCardType_147"
                            .CardAuthSetting.EnableCardTypeList.Add(EnableCardType)
                        Case FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_148
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_148"
                            .CardAuthSetting.CardActionSetting = "CardOnly"
                            .BiometricAuthSetting.SecurityLevel = "3"                   'security default value
                            EnableCardType.CardType = "ExtraCardType_148"
                            .CardAuthSetting.EnableCardTypeList.Add(EnableCardType)
                        Case FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_149
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_149"
                            .CardAuthSetting.CardActionSetting = "CardOnly"
                            .BiometricAuthSetting.SecurityLevel = "3"                   'security default value
                            EnableCardType.CardType = "ExtraCardType_149"
                            .CardAuthSetting.EnableCardTypeList.Add(EnableCardType)
                        Case FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_150
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_150"
                            .CardAuthSetting.CardActionSetting = "CardOnly"
                            .BiometricAuthSetting.SecurityLevel = "3"                   'security default value
                            EnableCardType.CardType = "ExtraCardType_150"
                            .CardAuthSetting.EnableCardTypeList.Add(EnableCardType)
                        Case FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_151
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_151"
                            .CardAuthSetting.CardActionSetting = "CardOnly"
                            .BiometricAuthSetting.SecurityLevel = "3"                   'security default value
                            EnableCardType.CardType = "ExtraCardType_151"
                            .CardAuthSetting.EnableCardTypeList.Add(EnableCardType)
                        Case FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_152
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_152"
                            .CardAuthSetting.CardActionSetting = "CardOnly"
                            .BiometricAuthSetting.SecurityLevel = "3"                   'security default value
                            EnableCardType.CardType = "ExtraCardType_152"
                            .CardAuthSetting.EnableCardTypeList.Add(EnableCardType)
                        Case FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_153
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_153"
                            .CardAuthSetting.CardActionSetting = "CardOnly"
                            .BiometricAuthSetting.SecurityLevel = "3"                   'security default value
                            EnableCardType.CardType = "ExtraCardType_153"
                            .CardAuthSetting.EnableCardTypeList.Add(EnableCardType)
                        Case FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_154
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_154"
                            .CardAuthSetting.CardActionSetting = "CardOnly"
                            .BiometricAuthSetting.SecurityLevel = "3"                   'security default value
                            EnableCardType.CardType = "ExtraCardType_154"
                            .CardAuthSetting.EnableCardTypeList.Add(EnableCardType)
                        Case FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_155
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_155"
                            .CardAuthSetting.CardActionSetting = "CardOnly"
                            .BiometricAuthSetting.SecurityLevel = "3"                   'security default value
                            EnableCardType.CardType = "ExtraCardType_155"
                            .CardAuthSetting.EnableCardTypeList.Add(EnableCardType)
                        Case FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_156
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_156"
                            .CardAuthSetting.CardActionSetting = "CardOnly"
                            .BiometricAuthSetting.SecurityLevel = "3"                   'security default value
                            EnableCardType.CardType = "ExtraCardType_156"
                            .CardAuthSetting.EnableCardTypeList.Add(EnableCardType)
                        Case FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_157
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_157"
                            .CardAuthSetting.CardActionSetting = "CardOnly"
                            .BiometricAuthSetting.SecurityLevel = "3"                   'security default value
                            EnableCardType.CardType = "ExtraCardType_157"
                            .CardAuthSetting.EnableCardTypeList.Add(EnableCardType)
                        Case FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_158
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_158"
                            .CardAuthSetting.CardActionSetting = "CardOnly"
                            .BiometricAuthSetting.SecurityLevel = "3"                   'security default value
                            EnableCardType.CardType = "ExtraCardType_158"
                            .CardAuthSetting.EnableCardTypeList.Add(EnableCardType)
                        Case FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_159
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_159"
                            .CardAuthSetting.CardActionSetting = "CardOnly"
                            .BiometricAuthSetting.SecurityLevel = "3"                   'security default value
                            EnableCardType.CardType = "ExtraCardType_159"
                            .CardAuthSetting.EnableCardTypeList.Add(EnableCardType)
                        Case FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_160
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_160"
                            .CardAuthSetting.CardActionSetting = "CardOnly"
                            .BiometricAuthSetting.SecurityLevel = "3"                   'security default value
                            EnableCardType.CardType = "ExtraCardType_160"
                            .CardAuthSetting.EnableCardTypeList.Add(EnableCardType)
                        Case FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_161
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_161"
                            .CardAuthSetting.CardActionSetting = "CardOnly"
                            .BiometricAuthSetting.SecurityLevel = "3"                   'security default value
                            EnableCardType.CardType = "ExtraCardType_161"
                            .CardAuthSetting.EnableCardTypeList.Add(EnableCardType)
                        Case FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_162
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_162"
                            .CardAuthSetting.CardActionSetting = "CardOnly"
                            .BiometricAuthSetting.SecurityLevel = "3"                   'security default value
                            EnableCardType.CardType = "ExtraCardType_162"
                            .CardAuthSetting.EnableCardTypeList.Add(EnableCardType)
                        Case FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_163
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_163"
                            .CardAuthSetting.CardActionSetting = "CardOnly"
                            .BiometricAuthSetting.SecurityLevel = "3"                   'security default value
                            EnableCardType.CardType = "ExtraCardType_163"
                            .CardAuthSetting.EnableCardTypeList.Add(EnableCardType)
                        Case FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_164
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_164"
                            .CardAuthSetting.CardActionSetting = "CardOnly"
                            .BiometricAuthSetting.SecurityLevel = "3"                   'security default value
                            EnableCardType.CardType = "ExtraCardType_164"
                            .CardAuthSetting.EnableCardTypeList.Add(EnableCardType)
                        Case FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_165
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_165"
                            .CardAuthSetting.CardActionSetting = "CardOnly"
                            .BiometricAuthSetting.SecurityLevel = "3"                   'security default value
                            EnableCardType.CardType = "ExtraCardType_165"
                            .CardAuthSetting.EnableCardTypeList.Add(EnableCardType)
                        Case FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_166
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_166"
                            .CardAuthSetting.CardActionSetting = "CardOnly"
                            .BiometricAuthSetting.SecurityLevel = "3"                   'security default value
                            EnableCardType.CardType = "ExtraCardType_166"
                            .CardAuthSetting.EnableCardTypeList.Add(EnableCardType)
                        Case FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_167
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_167"
                            .CardAuthSetting.CardActionSetting = "CardOnly"
                            .BiometricAuthSetting.SecurityLevel = "3"                   'security default value
                            EnableCardType.CardType = "ExtraCardType_167"
                            .CardAuthSetting.EnableCardTypeList.Add(EnableCardType)
                        Case FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_168
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_168"
                            .CardAuthSetting.CardActionSetting = "CardOnly"
                            .BiometricAuthSetting.SecurityLevel = "3"                   'security default value
                            EnableCardType.CardType = "ExtraCardType_168"
                            .CardAuthSetting.EnableCardTypeList.Add(EnableCardType)
                        Case FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_169
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_169"
                            .CardAuthSetting.CardActionSetting = "CardOnly"
                            .BiometricAuthSetting.SecurityLevel = "3"                   'security default value
                            EnableCardType.CardType = "ExtraCardType_169"
                            .CardAuthSetting.EnableCardTypeList.Add(EnableCardType)
                        Case FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_170
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_170"
                            .CardAuthSetting.CardActionSetting = "CardOnly"
                            .BiometricAuthSetting.SecurityLevel = "3"                   'security default value
                            EnableCardType.CardType = "ExtraCardType_170"
                            .CardAuthSetting.EnableCardTypeList.Add(EnableCardType)
                        Case FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_171
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_171"
                            .CardAuthSetting.CardActionSetting = "CardOnly"
                            .BiometricAuthSetting.SecurityLevel = "3"                   'security default value
                            EnableCardType.CardType = "ExtraCardType_171"
                            .CardAuthSetting.EnableCardTypeList.Add(EnableCardType)
                        Case FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_172
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_172"
                            .CardAuthSetting.CardActionSetting = "CardOnly"
                            .BiometricAuthSetting.SecurityLevel = "3"                   'security default value
                            EnableCardType.CardType = "ExtraCardType_172"
                            .CardAuthSetting.EnableCardTypeList.Add(EnableCardType)
                        Case FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_173
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_173"
                            .CardAuthSetting.CardActionSetting = "CardOnly"
                            .BiometricAuthSetting.SecurityLevel = "3"                   'security default value
                            EnableCardType.CardType = "ExtraCardType_173"
                            .CardAuthSetting.EnableCardTypeList.Add(EnableCardType)
                        Case FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_174
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_174"
                            .CardAuthSetting.CardActionSetting = "CardOnly"
                            .BiometricAuthSetting.SecurityLevel = "3"                   'security default value
                            EnableCardType.CardType = "ExtraCardType_174"
                            .CardAuthSetting.EnableCardTypeList.Add(EnableCardType)
                        Case FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_175
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_175"
                            .CardAuthSetting.CardActionSetting = "CardOnly"
                            .BiometricAuthSetting.SecurityLevel = "3"                   'security default value
                            EnableCardType.CardType = "ExtraCardType_175"
                            .CardAuthSetting.EnableCardTypeList.Add(EnableCardType)
                        Case FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_176
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_176"
                            .CardAuthSetting.CardActionSetting = "CardOnly"
                            .BiometricAuthSetting.SecurityLevel = "3"                   'security default value
                            EnableCardType.CardType = "ExtraCardType_176"
                            .CardAuthSetting.EnableCardTypeList.Add(EnableCardType)
                        Case FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_177
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_177"
                            .CardAuthSetting.CardActionSetting = "CardOnly"
                            .BiometricAuthSetting.SecurityLevel = "3"                   'security default value
                            EnableCardType.CardType = "ExtraCardType_177"
                            .CardAuthSetting.EnableCardTypeList.Add(EnableCardType)
                        Case FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_178
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_178"
                            .CardAuthSetting.CardActionSetting = "CardOnly"
                            .BiometricAuthSetting.SecurityLevel = "3"                   'security default value
                            EnableCardType.CardType = "ExtraCardType_178"
                            .CardAuthSetting.EnableCardTypeList.Add(EnableCardType)
                        Case FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_179
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_179"
                            .CardAuthSetting.CardActionSetting = "CardOnly"
                            .BiometricAuthSetting.SecurityLevel = "3"                   'security default value
                            EnableCardType.CardType = "ExtraCardType_179"
                            .CardAuthSetting.EnableCardTypeList.Add(EnableCardType)
                        Case FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_180
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_180"
                            .CardAuthSetting.CardActionSetting = "CardOnly"
                            .BiometricAuthSetting.SecurityLevel = "3"                   'security default value
                            EnableCardType.CardType = "ExtraCardType_180"
                            .CardAuthSetting.EnableCardTypeList.Add(EnableCardType)
                        Case FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_181
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_181"
                            .CardAuthSetting.CardActionSetting = "CardOnly"
                            .BiometricAuthSetting.SecurityLevel = "3"                   'security default value
                            EnableCardType.CardType = "ExtraCardType_181"
                            .CardAuthSetting.EnableCardTypeList.Add(EnableCardType)
                        Case FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_182
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_182"
                            .CardAuthSetting.CardActionSetting = "CardOnly"
                            .BiometricAuthSetting.SecurityLevel = "3"                   'security default value
                            EnableCardType.CardType = "ExtraCardType_182"
                            .CardAuthSetting.EnableCardTypeList.Add(EnableCardType)
                        Case FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_183
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_183"
                            .CardAuthSetting.CardActionSetting = "CardOnly"
                            .BiometricAuthSetting.SecurityLevel = "3"                   'security default value
                            EnableCardType.CardType = "ExtraCardType_183"
                            .CardAuthSetting.EnableCardTypeList.Add(EnableCardType)
                        Case FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_184
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_184"
                            .CardAuthSetting.CardActionSetting = "CardOnly"
                            .BiometricAuthSetting.SecurityLevel = "3"                   'security default value
                            EnableCardType.CardType = "ExtraCardType_184"
                            .CardAuthSetting.EnableCardTypeList.Add(EnableCardType)
                        Case FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_185
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_185"
                            .CardAuthSetting.CardActionSetting = "CardOnly"
                            .BiometricAuthSetting.SecurityLevel = "3"                   'security default value
                            EnableCardType.CardType = "ExtraCardType_185"
                            .CardAuthSetting.EnableCardTypeList.Add(EnableCardType)
                        Case FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_186
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_186"
                            .CardAuthSetting.CardActionSetting = "CardOnly"
                            .BiometricAuthSetting.SecurityLevel = "3"                   'security default value
                            EnableCardType.CardType = "ExtraCardType_186"
                            .CardAuthSetting.EnableCardTypeList.Add(EnableCardType)
                        Case FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_187
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_187"
                            .CardAuthSetting.CardActionSetting = "CardOnly"
                            .BiometricAuthSetting.SecurityLevel = "3"                   'security default value
                            EnableCardType.CardType = "ExtraCardType_187"
                            .CardAuthSetting.EnableCardTypeList.Add(EnableCardType)
                        Case FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_188
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_188"
                            .CardAuthSetting.CardActionSetting = "CardOnly"
                            .BiometricAuthSetting.SecurityLevel = "3"                   'security default value
                            EnableCardType.CardType = "ExtraCardType_188"
                            .CardAuthSetting.EnableCardTypeList.Add(EnableCardType)
                        Case FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_189
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_189"
                            .CardAuthSetting.CardActionSetting = "CardOnly"
                            .BiometricAuthSetting.SecurityLevel = "3"                   'security default value
                            EnableCardType.CardType = "ExtraCardType_189"
                            .CardAuthSetting.EnableCardTypeList.Add(EnableCardType)
                        Case FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_190
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_190"
                            .CardAuthSetting.CardActionSetting = "CardOnly"
                            .BiometricAuthSetting.SecurityLevel = "3"                   'security default value
                            EnableCardType.CardType = "ExtraCardType_190"
                            .CardAuthSetting.EnableCardTypeList.Add(EnableCardType)
                        Case FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_191
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_191"
                            .CardAuthSetting.CardActionSetting = "CardOnly"
                            .BiometricAuthSetting.SecurityLevel = "3"                   'security default value
                            EnableCardType.CardType = "ExtraCardType_191"
                            .CardAuthSetting.EnableCardTypeList.Add(EnableCardType)
                        Case FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_192
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_192"
                            .CardAuthSetting.CardActionSetting = "CardOnly"
                            .BiometricAuthSetting.SecurityLevel = "3"                   'security default value
                            EnableCardType.CardType = "ExtraCardType_192"
                            .CardAuthSetting.EnableCardTypeList.Add(EnableCardType)
                        Case FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_193
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_193"
                            .CardAuthSetting.CardActionSetting = "CardOnly"
                            .BiometricAuthSetting.SecurityLevel = "3"                   'security default value
                            EnableCardType.CardType = "ExtraCardType_193"
                            .CardAuthSetting.EnableCardTypeList.Add(EnableCardType)
                        Case FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_194
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_194"
                            .CardAuthSetting.CardActionSetting = "CardOnly"
                            .BiometricAuthSetting.SecurityLevel = "3"                   'security default value
                            EnableCardType.CardType = "ExtraCardType_194"
                            .CardAuthSetting.EnableCardTypeList.Add(EnableCardType)
                        Case FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_195
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_195"
                            .CardAuthSetting.CardActionSetting = "CardOnly"
                            .BiometricAuthSetting.SecurityLevel = "3"                   'security default value
                            EnableCardType.CardType = "ExtraCardType_195"
                            .CardAuthSetting.EnableCardTypeList.Add(EnableCardType)
                        Case FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_196
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_196"
                            .CardAuthSetting.CardActionSetting = "CardOnly"
                            .BiometricAuthSetting.SecurityLevel = "3"                   'security default value
                            EnableCardType.CardType = "ExtraCardType_196"
                            .CardAuthSetting.EnableCardTypeList.Add(EnableCardType)
                        Case FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_197
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_197"
                            .CardAuthSetting.CardActionSetting = "CardOnly"
                            .BiometricAuthSetting.SecurityLevel = "3"                   'security default value
                            EnableCardType.CardType = "ExtraCardType_197"
                            .CardAuthSetting.EnableCardTypeList.Add(EnableCardType)
                        Case FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_198
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_198"
                            .CardAuthSetting.CardActionSetting = "CardOnly"
                            .BiometricAuthSetting.SecurityLevel = "3"                   'security default value
                            EnableCardType.CardType = "ExtraCardType_198"
                            .CardAuthSetting.EnableCardTypeList.Add(EnableCardType)
                        Case FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_199
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_199"
                            .CardAuthSetting.CardActionSetting = "CardOnly"
                            .BiometricAuthSetting.SecurityLevel = "3"                   'security default value
                            EnableCardType.CardType = "ExtraCardType_199"
                            .CardAuthSetting.EnableCardTypeList.Add(EnableCardType)
                        Case FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_200
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_200"
                            .CardAuthSetting.CardActionSetting = "CardOnly"
                            .BiometricAuthSetting.SecurityLevel = "3"                   'security default value
                            EnableCardType.CardType = "ExtraCardType_200"
                            .CardAuthSetting.EnableCardTypeList.Add(EnableCardType)
                        Case FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_201
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_201"
                            .CardAuthSetting.CardActionSetting = "CardOnly"
                            .BiometricAuthSetting.SecurityLevel = "3"                   'security default value
                            EnableCardType.CardType = "ExtraCardType_201"
                            .CardAuthSetting.EnableCardTypeList.Add(EnableCardType)
                        Case FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_202
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_202"
                            .CardAuthSetting.CardActionSetting = "CardOnly"
                            .BiometricAuthSetting.SecurityLevel = "3"                   'security default value
                            EnableCardType.CardType = "ExtraCardType_202"
                            .CardAuthSetting.EnableCardTypeList.Add(EnableCardType)
                        Case FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_203
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_203"
                            .CardAuthSetting.CardActionSetting = "CardOnly"
                            .BiometricAuthSetting.SecurityLevel = "3"                   'security default value
                            EnableCardType.CardType = "ExtraCardType_203"
                            .CardAuthSetting.EnableCardTypeList.Add(EnableCardType)
                        Case FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_204
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_204"
                            .CardAuthSetting.CardActionSetting = "CardOnly"
                            .BiometricAuthSetting.SecurityLevel = "3"                   'security default value
                            EnableCardType.CardType = "ExtraCardType_204"
                            .CardAuthSetting.EnableCardTypeList.Add(EnableCardType)
                        Case FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_205
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_205"
                            .CardAuthSetting.CardActionSetting = "CardOnly"
                            .BiometricAuthSetting.SecurityLevel = "3"                   'security default value
                            EnableCardType.CardType = "ExtraCardType_205"
                            .CardAuthSetting.EnableCardTypeList.Add(EnableCardType)
                        Case FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_206
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_206"
                            .CardAuthSetting.CardActionSetting = "CardOnly"
                            .BiometricAuthSetting.SecurityLevel = "3"                   'security default value
                            EnableCardType.CardType = "ExtraCardType_206"
                            .CardAuthSetting.EnableCardTypeList.Add(EnableCardType)
                        Case FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_207
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_207"
                            .CardAuthSetting.CardActionSetting = "CardOnly"
                            .BiometricAuthSetting.SecurityLevel = "3"                   'security default value
                            EnableCardType.CardType = "ExtraCardType_207"
                            .CardAuthSetting.EnableCardTypeList.Add(EnableCardType)
                        Case FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_208
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_208"
                            .CardAuthSetting.CardActionSetting = "CardOnly"
                            .BiometricAuthSetting.SecurityLevel = "3"                   'security default value
                            EnableCardType.CardType = "ExtraCardType_208"
                            .CardAuthSetting.EnableCardTypeList.Add(EnableCardType)
                        Case FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_209
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_209"
                            .CardAuthSetting.CardActionSetting = "CardOnly"
                            .BiometricAuthSetting.SecurityLevel = "3"                   'security default value
                            EnableCardType.CardType = "ExtraCardType_209"
                            .CardAuthSetting.EnableCardTypeList.Add(EnableCardType)
                        Case FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_210
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_210"
                            .CardAuthSetting.CardActionSetting = "CardOnly"
                            .BiometricAuthSetting.SecurityLevel = "3"                   'security default value
                            EnableCardType.CardType = "ExtraCardType_210"
                            .CardAuthSetting.EnableCardTypeList.Add(EnableCardType)
                        Case FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_211
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_211"
                            .CardAuthSetting.CardActionSetting = "CardOnly"
                            .BiometricAuthSetting.SecurityLevel = "3"                   'security default value
                            EnableCardType.CardType = "ExtraCardType_211"
                            .CardAuthSetting.EnableCardTypeList.Add(EnableCardType)
                        Case FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_212
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_212"
                            .CardAuthSetting.CardActionSetting = "CardOnly"
                            .BiometricAuthSetting.SecurityLevel = "3"                   'security default value
                            EnableCardType.CardType = "ExtraCardType_212"
                            .CardAuthSetting.EnableCardTypeList.Add(EnableCardType)
                        Case FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_213
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_213"
                            .CardAuthSetting.CardActionSetting = "CardOnly"
                            .BiometricAuthSetting.SecurityLevel = "3"                   'security default value
                            EnableCardType.CardType = "ExtraCardType_213"
                            .CardAuthSetting.EnableCardTypeList.Add(EnableCardType)
                        Case FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_214
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_214"
                            .CardAuthSetting.CardActionSetting = "CardOnly"
                            .BiometricAuthSetting.SecurityLevel = "3"                   'security default value
                            EnableCardType.CardType = "ExtraCardType_214"
                            .CardAuthSetting.EnableCardTypeList.Add(EnableCardType)
                        Case FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_215
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_215"
                            .CardAuthSetting.CardActionSetting = "CardOnly"
                            .BiometricAuthSetting.SecurityLevel = "3"                   'security default value
                            EnableCardType.CardType = "ExtraCardType_215"
                            .CardAuthSetting.EnableCardTypeList.Add(EnableCardType)
                        Case FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_216
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_216"
                            .CardAuthSetting.CardActionSetting = "CardOnly"
                            .BiometricAuthSetting.SecurityLevel = "3"                   'security default value
                            EnableCardType.CardType = "ExtraCardType_216"
                            .CardAuthSetting.EnableCardTypeList.Add(EnableCardType)
                        Case FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_217
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_217"
                            .CardAuthSetting.CardActionSetting = "CardOnly"
                            .BiometricAuthSetting.SecurityLevel = "3"                   'security default value
                            EnableCardType.CardType = "ExtraCardType_217"
                            .CardAuthSetting.EnableCardTypeList.Add(EnableCardType)
                        Case FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_218
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_218"
                            .CardAuthSetting.CardActionSetting = "CardOnly"
                            .BiometricAuthSetting.SecurityLevel = "3"                   'security default value
                            EnableCardType.CardType = "ExtraCardType_218"
                            .CardAuthSetting.EnableCardTypeList.Add(EnableCardType)
                        Case FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_219
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_219"
                            .CardAuthSetting.CardActionSetting = "CardOnly"
                            .BiometricAuthSetting.SecurityLevel = "3"                   'security default value
                            EnableCardType.CardType = "ExtraCardType_219"
                            .CardAuthSetting.EnableCardTypeList.Add(EnableCardType)
                        Case FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_220
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_220"
                            .CardAuthSetting.CardActionSetting = "CardOnly"
                            .BiometricAuthSetting.SecurityLevel = "3"                   'security default value
                            EnableCardType.CardType = "ExtraCardType_220"
                            .CardAuthSetting.EnableCardTypeList.Add(EnableCardType)
                        Case FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_221
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_221"
                            .CardAuthSetting.CardActionSetting = "CardOnly"
                            .BiometricAuthSetting.SecurityLevel = "3"                   'security default value
                            EnableCardType.CardType = "ExtraCardType_221"
                            .CardAuthSetting.EnableCardTypeList.Add(EnableCardType)
                        Case FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_222
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_222"
                            .CardAuthSetting.CardActionSetting = "CardOnly"
                            .BiometricAuthSetting.SecurityLevel = "3"                   'security default value
                            EnableCardType.CardType = "ExtraCardType_222"
                            .CardAuthSetting.EnableCardTypeList.Add(EnableCardType)
                        Case FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_223
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_223"
                            .CardAuthSetting.CardActionSetting = "CardOnly"
                            .BiometricAuthSetting.SecurityLevel = "3"                   'security default value
                            EnableCardType.CardType = "ExtraCardType_223"
                            .CardAuthSetting.EnableCardTypeList.Add(EnableCardType)
                        Case FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_224
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_224"
                            .CardAuthSetting.CardActionSetting = "CardOnly"
                            .BiometricAuthSetting.SecurityLevel = "3"                   'security default value
                            EnableCardType.CardType = "ExtraCardType_224"
                            .CardAuthSetting.EnableCardTypeList.Add(EnableCardType)
                        Case FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_225
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_225"
                            .CardAuthSetting.CardActionSetting = "CardOnly"
                            .BiometricAuthSetting.SecurityLevel = "3"                   'security default value
                            EnableCardType.CardType = "ExtraCardType_225"
                            .CardAuthSetting.EnableCardTypeList.Add(EnableCardType)
                        Case FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_226
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_226"
                            .CardAuthSetting.CardActionSetting = "CardOnly"
                            .BiometricAuthSetting.SecurityLevel = "3"                   'security default value
                            EnableCardType.CardType = "ExtraCardType_226"
                            .CardAuthSetting.EnableCardTypeList.Add(EnableCardType)
                        Case FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_227
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_227"
                            .CardAuthSetting.CardActionSetting = "CardOnly"
                            .BiometricAuthSetting.SecurityLevel = "3"                   'security default value
                            EnableCardType.CardType = "ExtraCardType_227"
                            .CardAuthSetting.EnableCardTypeList.Add(EnableCardType)
                        Case FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_228
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_228"
                            .CardAuthSetting.CardActionSetting = "CardOnly"
                            .BiometricAuthSetting.SecurityLevel = "3"                   'security default value
                            EnableCardType.CardType = "ExtraCardType_228"
                            .CardAuthSetting.EnableCardTypeList.Add(EnableCardType)
                        Case FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_229
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_229"
                            .CardAuthSetting.CardActionSetting = "CardOnly"
                            .BiometricAuthSetting.SecurityLevel = "3"                   'security default value
                            EnableCardType.CardType = "ExtraCardType_229"
                            .CardAuthSetting.EnableCardTypeList.Add(EnableCardType)
                        Case FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_230
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_230"
                            .CardAuthSetting.CardActionSetting = "CardOnly"
                            .BiometricAuthSetting.SecurityLevel = "3"                   'security default value
                            EnableCardType.CardType = "ExtraCardType_230"
                            .CardAuthSetting.EnableCardTypeList.Add(EnableCardType)
                        Case FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_231
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_231"
                            .CardAuthSetting.CardActionSetting = "CardOnly"
                            .BiometricAuthSetting.SecurityLevel = "3"                   'security default value
                            EnableCardType.CardType = "ExtraCardType_231"
                            .CardAuthSetting.EnableCardTypeList.Add(EnableCardType)
                        Case FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_232
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_232"
                            .CardAuthSetting.CardActionSetting = "CardOnly"
                            .BiometricAuthSetting.SecurityLevel = "3"                   'security default value
                            EnableCardType.CardType = "ExtraCardType_232"
                            .CardAuthSetting.EnableCardTypeList.Add(EnableCardType)
                        Case FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_233
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_233"
                            .CardAuthSetting.CardActionSetting = "CardOnly"
                            .BiometricAuthSetting.SecurityLevel = "3"                   'security default value
                            EnableCardType.CardType = "ExtraCardType_233"
                            .CardAuthSetting.EnableCardTypeList.Add(EnableCardType)
                        Case FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_234
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_234"
                            .CardAuthSetting.CardActionSetting = "CardOnly"
                            .BiometricAuthSetting.SecurityLevel = "3"                   'security default value
                            EnableCardType.CardType = "ExtraCardType_234"
                            .CardAuthSetting.EnableCardTypeList.Add(EnableCardType)
                        Case FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_235
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_235"
                            .CardAuthSetting.CardActionSetting = "CardOnly"
                            .BiometricAuthSetting.SecurityLevel = "3"                   'security default value
                            EnableCardType.CardType = "ExtraCardType_235"
                            .CardAuthSetting.EnableCardTypeList.Add(EnableCardType)
                        Case FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_236
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_236"
                            .CardAuthSetting.CardActionSetting = "CardOnly"
                            .BiometricAuthSetting.SecurityLevel = "3"                   'security default value
                            EnableCardType.CardType = "ExtraCardType_236"
                            .CardAuthSetting.EnableCardTypeList.Add(EnableCardType)
                        Case FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_237
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_237"
                            .CardAuthSetting.CardActionSetting = "CardOnly"
                            .BiometricAuthSetting.SecurityLevel = "3"                   'security default value
                            EnableCardType.CardType = "ExtraCardType_237"
                            .CardAuthSetting.EnableCardTypeList.Add(EnableCardType)
                        Case FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_238
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_238"
                            .CardAuthSetting.CardActionSetting = "CardOnly"
                            .BiometricAuthSetting.SecurityLevel = "3"                   'security default value
                            EnableCardType.CardType = "ExtraCardType_238"
                            .CardAuthSetting.EnableCardTypeList.Add(EnableCardType)
                        Case FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_239
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_239"
                            .CardAuthSetting.CardActionSetting = "CardOnly"
                            .BiometricAuthSetting.SecurityLevel = "3"                   'security default value
                            EnableCardType.CardType = "ExtraCardType_239"
                            .CardAuthSetting.EnableCardTypeList.Add(EnableCardType)
                        Case FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_240
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_240"
                            .CardAuthSetting.CardActionSetting = "CardOnly"
                            .BiometricAuthSetting.SecurityLevel = "3"                   'security default value
                            EnableCardType.CardType = "ExtraCardType_240"
                            .CardAuthSetting.EnableCardTypeList.Add(EnableCardType)
                        Case FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_241
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_241"
                            .CardAuthSetting.CardActionSetting = "CardOnly"
                            .BiometricAuthSetting.SecurityLevel = "3"                   'security default value
                            EnableCardType.CardType = "ExtraCardType_241"
                            .CardAuthSetting.EnableCardTypeList.Add(EnableCardType)
                        Case FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_242
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_242"
                            .CardAuthSetting.CardActionSetting = "CardOnly"
                            .BiometricAuthSetting.SecurityLevel = "3"                   'security default value
                            EnableCardType.CardType = "ExtraCardType_242"
                            .CardAuthSetting.EnableCardTypeList.Add(EnableCardType)
                        Case FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_243
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_243"
                            .CardAuthSetting.CardActionSetting = "CardOnly"
                            .BiometricAuthSetting.SecurityLevel = "3"                   'security default value
                            EnableCardType.CardType = "ExtraCardType_243"
                            .CardAuthSetting.EnableCardTypeList.Add(EnableCardType)
                        Case FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_244
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_244"
                            .CardAuthSetting.CardActionSetting = "CardOnly"
                            .BiometricAuthSetting.SecurityLevel = "3"                   'security default value
                            EnableCardType.CardType = "ExtraCardType_244"
                            .CardAuthSetting.EnableCardTypeList.Add(EnableCardType)
                        Case FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_245
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_245"
                            .CardAuthSetting.CardActionSetting = "CardOnly"
                            .BiometricAuthSetting.SecurityLevel = "3"                   'security default value
                            EnableCardType.CardType = "ExtraCardType_245"
                            .CardAuthSetting.EnableCardTypeList.Add(EnableCardType)
                        Case FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_246
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_246"
                            .CardAuthSetting.CardActionSetting = "CardOnly"
                            .BiometricAuthSetting.SecurityLevel = "3"                   'security default value
                            EnableCardType.CardType = "ExtraCardType_246"
                            .CardAuthSetting.EnableCardTypeList.Add(EnableCardType)
                        Case FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_247
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_247"
                            .CardAuthSetting.CardActionSetting = "CardOnly"
                            .BiometricAuthSetting.SecurityLevel = "3"                   'security default value
                            EnableCardType.CardType = "ExtraCardType_247"
                            .CardAuthSetting.EnableCardTypeList.Add(EnableCardType)
                        Case FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_248
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_248"
                            .CardAuthSetting.CardActionSetting = "CardOnly"
                            .BiometricAuthSetting.SecurityLevel = "3"                   'security default value
                            EnableCardType.CardType = "ExtraCardType_248"
                            .CardAuthSetting.EnableCardTypeList.Add(EnableCardType)
                        Case FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_249
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_249"
                            .CardAuthSetting.CardActionSetting = "CardOnly"
                            .BiometricAuthSetting.SecurityLevel = "3"                   'security default value
                            EnableCardType.CardType = "ExtraCardType_249"
                            .CardAuthSetting.EnableCardTypeList.Add(EnableCardType)
                        Case FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_250
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_250"
                            .CardAuthSetting.CardActionSetting = "CardOnly"
                            .BiometricAuthSetting.SecurityLevel = "3"                   'security default value
                            EnableCardType.CardType = "ExtraCardType_250"
                            .CardAuthSetting.EnableCardTypeList.Add(EnableCardType)
                        Case FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_251
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_251"
                            .CardAuthSetting.CardActionSetting = "CardOnly"
                            .BiometricAuthSetting.SecurityLevel = "3"                   'security default value
                            EnableCardType.CardType = "ExtraCardType_251"
                            .CardAuthSetting.EnableCardTypeList.Add(EnableCardType)
                        Case FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_252
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_252"
                            .CardAuthSetting.CardActionSetting = "CardOnly"
                            .BiometricAuthSetting.SecurityLevel = "3"                   'security default value
                            EnableCardType.CardType = "ExtraCardType_252"
                            .CardAuthSetting.EnableCardTypeList.Add(EnableCardType)
                        Case FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_253
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_253"
                            .CardAuthSetting.CardActionSetting = "CardOnly"
                            .BiometricAuthSetting.SecurityLevel = "3"                   'security default value
                            EnableCardType.CardType = "ExtraCardType_253"
                            .CardAuthSetting.EnableCardTypeList.Add(EnableCardType)
                        Case FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_254
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_254"
                            .CardAuthSetting.CardActionSetting = "CardOnly"
                            .BiometricAuthSetting.SecurityLevel = "3"                   'security default value
                            EnableCardType.CardType = "ExtraCardType_254"
                            .CardAuthSetting.EnableCardTypeList.Add(EnableCardType)
                        ' _255 is the last numbered member handled. The whole numbered run spans
                        ' 156 Cases, one for each value from 100 to 255.
                        Case FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_255
                            .DeviceAuthMethod = "CardAuth"
                            .CardAuthSetting.CardType = "ExtraCardType_255"
                            .CardAuthSetting.CardActionSetting = "CardOnly"
                            .BiometricAuthSetting.SecurityLevel = "3"                   'security default value
                            EnableCardType.CardType = "ExtraCardType_255"
                            .CardAuthSetting.EnableCardTypeList.Add(EnableCardType)
                    End Select
                End With
                '認証装置のメソッド設定補足
                Select Case DCDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.AuthDataType
                    ' This second Select switches on AuthDataType of the AuthDeviceSetting filled
                    ' just above, not on authMethod, and turns back on the hardware that the reset
                    ' block switched off. Any AuthDataType not listed in a Case leaves the card,
                    ' loadable and biometric devices and the card flags as the reset block set
                    ' them.
                    Case DataObjectV67.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Biometric           '機器認証+IDカード(プリンタ)
                        '機器認証装置をONにする
                        With DCDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption
                            .BiometricAuthenticationDevice = "On"
                            ' BiometricAuthDeviceType is copied into LoadingOption only for
                            ' "Au101" and "Au102". Any other text leaves LoadingOption's device
                            ' type at the value the reset block gave it.
                            If DCDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.BiometricAuthSetting.BiometricAuthDeviceType = "Au101" Then
                                .BiometricAuthDeviceType = "Au101"
                            ElseIf DCDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.BiometricAuthSetting.BiometricAuthDeviceType = "Au102" Then
                                .BiometricAuthDeviceType = "Au102"
                            End If
                        End With
                    ' These five card families share one result: the card device goes "On" and all
                    ' five matching flags are enabled together, whichever of them was chosen.
                    ' LoadableDevice stays "Off" for them.
                    Case DataObjectV67.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Felica,
                         DataObjectV67.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Mifare,
                         DataObjectV67.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FcfGeneral,
                         DataObjectV67.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FcfCampus,
                         DataObjectV67.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Ssfc

                        '(3)で設定された認証装置をONにする
                        With DCDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption
                            .CardAuthenticationDevice = "On"

                            With .EnableCardType
                                .EnableFcfCampus = True
                                .EnableFcfGeneral = True
                                .EnableFelica = True
                                .EnableMifare = True
                                .EnableSsfc = True
                            End With
                        End With
                    ' FelicaPrivate turns on both the card device and LoadableDevice, and enables
                    ' EnableFelicaPrivate together with EnableMifare.
                    Case DataObjectV67.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FelicaPrivate 'Mifare+Felica Private

                        With DCDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption
                            .CardAuthenticationDevice = "On"
                            .LoadableDevice = "On"
                            With .EnableCardType
                                .EnableFelicaPrivate = True
                                .EnableMifare = True
                            End With
                        End With

                    ' Hid turns on both devices but enables only EnableHid among the flags the
                    ' reset block cleared.
                    Case DataObjectV67.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Hid
                        With DCDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption
                            .CardAuthenticationDevice = "On"
                            .LoadableDevice = "On"
                            With .EnableCardType
                                .EnableHid = True
                            End With
                        End With

                    ' HidIClass mirrors Hid: both devices on, and only EnableHidiClass enabled.
                    Case DataObjectV67.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HidIClass     'HIDiClass
                        With DCDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption
                            .CardAuthenticationDevice = "On"
                            .LoadableDevice = "On"
                            With .EnableCardType
                                .EnableHidiClass = True
                            End With
                        End With

                    ' LegicPid enables EnableLegicPid together with EnableMifare, with both
                    ' devices on.
                    Case DataObjectV67.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.LegicPid      'Legic+Mifare PID
                        With DCDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption
                            .CardAuthenticationDevice = "On"
                            .LoadableDevice = "On"
                            With .EnableCardType
                                .EnableLegicPid = True
                                .EnableMifare = True
                            End With
                        End With

                    ' MifarePid enables EnableMifare and EnableMifarePid, with both devices on.
                    ' The Cases in this Select are named after card families, so the outcome for
                    ' Android, Multiple and the numbered methods depends on which AuthDataType the
                    ' auth setting reports for them.
                    Case DataObjectV67.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.MifarePid      'Mifare+Mifare PID
                        With DCDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption
                            .CardAuthenticationDevice = "On"
                            .LoadableDevice = "On"
                            With .EnableCardType
                                .EnableMifare = True
                                .EnableMifarePid = True
                            End With
                        End With
                End Select
            End With

            ' The network fax type from the first dialog sets TypeInfo to "SipFax", "IPAddressFax"
            ' or "None". SipFax also sets IsSupportSipAdapter to True and NoSetting sets it to
            ' False, while IPAddressFax leaves it as constructed. A value with no Case changes
            ' neither field.
            Select Case select_sip_fax_type
                Case FLocalFileSettingMs2.SipFaxType.SipFax
                    DCDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportSipAdapter = True
                    DCDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.NetworkFaxPermanentInf.NetworkFaxSetting.TypeInfo = "SipFax"
                Case FLocalFileSettingMs2.SipFaxType.IPAddressFax
                    DCDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.NetworkFaxPermanentInf.NetworkFaxSetting.TypeInfo = "IPAddressFax"
                Case FLocalFileSettingMs2.SipFaxType.NoSetting
                    DCDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportSipAdapter = False
                    DCDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.NetworkFaxPermanentInf.NetworkFaxSetting.TypeInfo = "None"
            End Select
            ' IsSupportIfax is set True after the fax Select, regardless of the fax type chosen.
            DCDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportIfax = True


            'Single Sign On Service設定
            With DCDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.SingleSignOnService
                ' A single security context is built with ServiceID "Printer", ServiceName
                ' "ForLocalFile" and LifeTime "10h", and stored through its Copy.
                Dim security_context As New DataObjectV67.Device.AdminSetting.Network.Parameter.CSecurityContext()
                With security_context
                    .ServiceID = "Printer"
                    .ServiceName = "ForLocalFile"
                    .LifeTime = "10h"
                End With
                ' Creating a new list before the Add replaces any list the settings object held,
                ' so SecurityContextList ends up with exactly the one context built above.
                .SecurityContextList = New DataObjectV67.Device.AdminSetting.Network.Parameter.CSecurityContextList()
                .SecurityContextList.Add(security_context.Copy)
            End With

            'LDAP DefaultDisplay
            With DCDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.Ldap
                ' DefaultDisplay "Email" goes on the same Ldap settings whose five servers were
                ' created earlier. The method then enables the search attribute auth permission on
                ' the server setting and returns DCDevice.
                .DefaultDisplay = "Email"
            End With

            '[#10026-0][#10087-0]
            DCDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.ServerSetting.IsSearchAttributeAuthPermission = True
            '[#10026-0][#10087-0]

            Return DCDevice
        End Function

    End Class


End Namespace
