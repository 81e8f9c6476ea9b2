' Builds and returns a new CDevice filled with default settings, after asking the user through
' modal forms how the device should authenticate and which network fax mode it uses. The main
' settings form always opens first. Depending on the chosen authentication method, one follow-up
' form may open to collect Mifare PID keys, LEGIC PID values, an HID iClass ID length, or a
' FeliCa-private file with its crypto key, and the answers are kept in locals. The method then
' copies identity fields from the device management info and fills the DeviceDataB02 tree with
' fixed values and numbered empty list entries. After that, a long Select Case writes the
' authentication choice, and a second Select Case on AuthDataType switches on the matching
' loading-option flags. The order matters: every dialog closes before any device field is written,
' and the card-type flags are set True, then reset to False, then selectively set True again.
Imports System.Data.OleDb


Namespace MainControl

	Partial Public Class CLocalFileConctol

        ''' <summary>
        ''' 作成済みDEVICEオブジェクトを返す
        ''' </summary>
        Private Shared Function createNewDeviceData(ByVal _DeviceManagementInfo As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, ByVal _HelpFolderPath As String) As DRADEVIO.bt.psa.v4.DataObjectV65.CDevice
            ' Created before any dialog so that later steps can write straight into its nested
            ' settings. Every default below overwrites whatever the CDevice constructor left in
            ' place, and every list entry below is appended to the lists the new object already
            ' provides.
            Dim returnValue As DRADEVIO.bt.psa.v4.DataObjectV65.CDevice = New DRADEVIO.bt.psa.v4.DataObjectV65.CDevice

            ' The main settings form takes the help folder path, as every follow-up form here
            ' does. It is shown exactly once, and its selections drive every later branch in this
            ' method.
            Dim objFLocalFileSettingMs2 As GUI.Main.FLocalFileSettingMs2 = New GUI.Main.FLocalFileSettingMs2(_HelpFolderPath)
            ' This single card-type object is created before the dialogs and shared by all card
            ' branches of the authentication Select Case. Since Select Case runs at most one
            ' branch, it is added to EnableCardTypeList at most once. It is never added for
            ' NoSetting, for the two biometric methods, or for plain CardAuth.
            Dim newEnableCardType As New DataObjectV65.Device.AdminSetting.Permanent.Parameter.CEnableCardType()
            ' ShowDialog blocks until the form closes, and its DialogResult is not checked.
            ' Closing or cancelling the form therefore still continues with whatever the Select
            ' properties return.
            objFLocalFileSettingMs2.ShowDialog()

            ' Read before Dispose. This value decides which follow-up form opens, whether
            ' TrackType becomes AccountPassword, which branch fills AuthDeviceSetting, and whether
            ' the FeliCa-private file dialog appears.
            Dim LDeviceAuthMethodType As GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType = objFLocalFileSettingMs2.SelectDeviceAuthMethodType
            Dim LSecurityLevelType As GUI.Main.FLocalFileSettingMs2.SecurityLevelType = objFLocalFileSettingMs2.SelectSecurityLevelType
            ' Decides the network fax block near the end of the method. SipFax, IPAddressFax and
            ' NoSetting each write a different TypeInfo, and only SipFax and NoSetting touch
            ' IsSupportSipAdapter.
            Dim LSipFaxType As GUI.Main.FLocalFileSettingMs2.SipFaxType = objFLocalFileSettingMs2.SelectSipFaxType
            ' Every value needed from the form has been copied into locals before this call, so
            ' nothing afterwards reads the disposed form.
            objFLocalFileSettingMs2.Dispose()

            'EnableCardTypeの設定
            Dim paramEnableCardType As DataObjectV65.Device.AdminSetting.DetailInfo.Parameter.CEnableCardType = returnValue.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.EnableCardType
            ' Twelve flags are set True here on LoadingOption.EnableCardType. The LoadingOption
            ' block further down writes False to ten of them through the same property path. The
            ' AuthDataType Select Case at the end may then turn some of those ten back on.
            paramEnableCardType.EnableFelica = True
            paramEnableCardType.EnableMifare = True
            paramEnableCardType.EnableHid = True
            paramEnableCardType.EnableFcfCampus = True
            paramEnableCardType.EnableFcfGeneral = True
            paramEnableCardType.EnableSsfc = True
            paramEnableCardType.EnableLegicPid = True
            paramEnableCardType.EnableMifarePid = True
            paramEnableCardType.EnableHidiClass = True
            paramEnableCardType.EnableFelicaPrivate = True
            ' EnableMultiple and EnableAndroid are not reset in the later LoadingOption block, and
            ' no other statement in this method assigns them. The True written here is therefore
            ' the last write they receive from this method.
            paramEnableCardType.EnableMultiple = True
            paramEnableCardType.EnableAndroid = True
            ' Clearing the local only drops the reference held in this variable. It does not undo
            ' the assignments already made through it.
            paramEnableCardType = Nothing

            'MifarePID
            Dim objFLocalFileSettingMifarePID As GUI.Main.FLocalFileSettingMifarePID
            ' Defaults for the Mifare PID attributes. The form replaces them whenever the auth
            ' method is CardTypeMifarePid, which is also the only case in which the MifarePid
            ' branch later writes them to the device.
            Dim MifareKey1 As String = ""
            Dim MifareKey2 As String = ""
            Dim KeyNo As String = "1"
            Dim BlockNo As String = "0"
            ' The same enum comparison gates both this form and the MifarePid branch of the
            ' authentication Select Case. The four values read here therefore always travel
            ' together into that branch.
            If LDeviceAuthMethodType = GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeMifarePid Then
                ' The form object is created only inside this branch. For any other auth method
                ' the variable stays Nothing and is never used.
                objFLocalFileSettingMifarePID = New GUI.Main.FLocalFileSettingMifarePID(_HelpFolderPath)
                With objFLocalFileSettingMifarePID
                    ' The DialogResult is ignored, so the properties below are read whether the
                    ' user confirmed the form or closed it.
                    .ShowDialog()
                    ' MifareKey1, MifareKey2, KeyNo and BlockNo are copied as plain strings with
                    ' no checks. Empty or malformed input passes straight through to
                    ' CardAuthAttributeSetting.MifarePid.
                    MifareKey1 = .MifareKey1
                    MifareKey2 = .MifareKey2
                    KeyNo = .KeyNo
                    BlockNo = .BlockNo
                End With
            End If

            'LEGICPID
            Dim objFLocalFileSettingLegicPID As GUI.Main.FLocalFileSettingLegicPID
            ' IdStamp and PidLength start empty. They reach the device only through the
            ' CardTypeLegicPid branch, which uses the same condition that opens the LEGIC PID
            ' form.
            Dim IdStamp As String = ""
            Dim PidLength As String = ""
            ' Only CardTypeLegicPid opens this form. Every other choice leaves both LEGIC values
            ' empty, and those empty values are never written anywhere.
            If LDeviceAuthMethodType = GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeLegicPid Then
                objFLocalFileSettingLegicPID = New GUI.Main.FLocalFileSettingLegicPID(_HelpFolderPath)
                With objFLocalFileSettingLegicPID
                    ' As with the Mifare form, closing without confirming still reads IdStamp and
                    ' PidLength from the form.
                    .ShowDialog()
                    IdStamp = .IdStamp
                    PidLength = .PidLength
                End With
            End If

            'HID iClass
            Dim objFLocalFileSettingHidIClass As GUI.Main.FLocalFileSettingHidIClass
            ' IdLength feeds only the HidIClass attribute, and only in the CardTypeHIDiClass
            ' branch.
            Dim IdLength As String = ""
            ' Declared among the HID iClass locals, but filled only by the FeliCa-private key
            ' form. It stays empty unless the user picks a file and confirms the crypto-key form.
            ' Of all the branches, only CardTypeFelicaPrivate later reads it.
            Dim FelicaPrivateConfigFile As String = ""
            If LDeviceAuthMethodType = GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeHIDiClass Then
                ' Opened only for CardTypeHIDiClass. The form takes the same help folder path as
                ' the others.
                objFLocalFileSettingHidIClass = New GUI.Main.FLocalFileSettingHidIClass(_HelpFolderPath)
                With objFLocalFileSettingHidIClass
                    ' The result is not checked, so IdLength is taken from the form however it was
                    ' closed.
                    .ShowDialog()
                    IdLength = .IdLength
                End With
            End If

            'FelicaPrivate
            Select Case LDeviceAuthMethodType
                '5文字入力:標準
                Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeFelicaPrivate, _
                        GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_100, GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_101, _
                        GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_102, GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_103, _
                        GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_104, GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_105, _
                        GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_106, GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_107, _
                        GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_108, GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_109, _
                        GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_110, GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_111, _
                        GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_112, GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_113, _
                        GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_114, GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_115, _
                        GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_116, GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_117, _
                        GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_118, GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_119, _
                        GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_120, GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_121, _
                        GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_122, GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_123, _
                        GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_124, GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_125, _
                        GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_126, GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_127, _
                        GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_128, GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_129, _
                        GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_130, GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_131, _
                        GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_132, GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_133, _
                        GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_134, GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_135, _
                        GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_136, GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_137, _
                        GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_138, GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_139, _
                        GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_140, GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_141, _
                        GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_142, GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_143, _
                        GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_144, GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_145, _
                        GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_146, GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_147, _
                        GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_148, GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_149, _
                        GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_150, GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_151, _
                        GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_152, GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_153, _
                        GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_154, GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_155, _
                        GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_156, GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_157, _
                        GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_158, GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_159, _
                        GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_160, GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_161, _
                        GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_162, GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_163, _
                        GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_164, GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_165, _
                        GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_166, GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_167, _
                        GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_168, GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_169, _
                        GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_170, GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_171, _
                        GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_172, GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_173, _
                        GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_174, GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_175, _
                        GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_176, GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_177, _
                        GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_178, GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_179, _
                        GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_180, GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_181, _
                        GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_182, GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_183, _
                        GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_184, GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_185, _
                        GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_186, GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_187, _
                        GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_188, GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_189, _
                        GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_190, GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_191, _
                        GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_192, GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_193, _
                        GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_194, GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_195, _
                        GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_196, GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_197, _
                        GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_198, GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_199, _
                        GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_200, GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_201, _
                        GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_202, GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_203, _
                        GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_204, GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_205, _
                        GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_206, GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_207, _
                        GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_208, GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_209, _
                        GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_210, GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_211, _
                        GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_212, GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_213, _
                        GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_214, GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_215, _
                        GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_216, GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_217, _
                        GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_218, GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_219, _
                        GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_220, GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_221, _
                        GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_222, GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_223, _
                        GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_224, GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_225, _
                        GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_226, GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_227, _
                        GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_228, GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_229, _
                        GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_230, GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_231, _
                        GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_232, GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_233, _
                        GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_234, GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_235, _
                        GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_236, GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_237, _
                        GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_238, GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_239, _
                        GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_240, GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_241, _
                        GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_242, GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_243, _
                        GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_244, GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_245, _
                        GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_246, GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_247, _
                        GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_248, GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_249, _
                        GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_250, GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_251, _
                        GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_252, GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_253, _
                        GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_254, GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_255
                    ' This branch covers CardTypeFelicaPrivate and every CardTypeExtraCardType_100
                    ' through _255 member listed above. It does not cover
                    ' CardTypeExtraCardType_116_Indala or _117_Text, so those two skip the file
                    ' and key dialogs. Choosing a listed extra type, for example
                    ' ExtraCardType_130, still shows both dialogs, even though only the
                    ' FelicaPrivate branch later stores their result.
                    Dim FelicaPrivateOpenFileDialog As System.Windows.Forms.OpenFileDialog = New Windows.Forms.OpenFileDialog
                    ' The key form is built before the file dialog opens. It is disposed at the
                    ' end of this branch whether or not it was ever shown.
                    Dim objFInputCryptoKey As GUI.Main.FInputCryptoKey = New GUI.Main.FInputCryptoKey(_HelpFolderPath)
                    With FelicaPrivateOpenFileDialog
                        ' The title and both filter parts are resource lookups made with the same
                        ' two empty extra arguments.
                        .Title = Library.CResource.GetResource("FelicaPrivate_Title", "", "")
                        ' With CheckFileExists turned off, the dialog returns OK even for a typed
                        ' name that matches no existing file. The key form then receives that path
                        ' unchanged.
                        .CheckFileExists = False
                        ' OpenFileDialog.Filter requires alternating description and pattern parts
                        ' separated by bars. The two resource strings joined by one more bar form
                        ' a valid filter only if together they give an even number of parts;
                        ' otherwise assigning Filter throws ArgumentException, and that throw
                        ' happens outside the Try below.
                        .Filter = Library.CResource.GetResource("FilterBin", "", "") & "|" & Library.CResource.GetResource("FelicaPrivate_Filter", "", "")
                        'ファイルの種類に応じて動きを判断する
                        If (.ShowDialog = Windows.Forms.DialogResult.OK) Then
                            ' The Try wraps only the key form. Any exception it raises is caught
                            ' and discarded, which leaves FelicaPrivateConfigFile empty and lets
                            ' device creation carry on.
                            Try
                                ' The chosen path is handed to the key form before the form is
                                ' shown.
                                objFInputCryptoKey.FilePath = .FileName
                                If objFInputCryptoKey.ShowDialog() = Windows.Forms.DialogResult.OK Then
                                    ' ConfigFile is taken only when the key form returns OK.
                                    ' Cancel leaves the empty default, and the FelicaPrivate
                                    ' branch would then store that empty value as
                                    ' LoadableDriverData.
                                    FelicaPrivateConfigFile = objFInputCryptoKey.ConfigFile
                                End If
                            Catch ex As Exception
                            End Try
                        End If
                    End With
                    ' Both dialogs are disposed here whether the user chose a file or cancelled
                    ' the file dialog.
                    objFInputCryptoKey.Dispose()
                    FelicaPrivateOpenFileDialog.Dispose()
                ' Every other auth method skips the file and key dialogs, so
                ' FelicaPrivateConfigFile stays an empty string.
                Case Else
            End Select

            With returnValue
                ' _DeviceManagementInfo is first dereferenced here, after every dialog has closed.
                ' Passing Nothing throws a NullReferenceException only at this point, once the
                ' user has already answered the forms.
                .HostAddress = _DeviceManagementInfo.HostAddress
                .MacAddress = _DeviceManagementInfo.MacAddress
                .SysName = _DeviceManagementInfo.SysName
                .FWVersion = _DeviceManagementInfo.FWVersion

                'Market area
                .DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea = _DeviceManagementInfo.MarketArea

                ' SysObjectId and ModelName are copied as they are, just like the address, name
                ' and firmware fields above. No other step in this method reads them.
                .SysObjectId = _DeviceManagementInfo.SysObjectId
                .ModelName = _DeviceManagementInfo.ModelName

                ' Inside this With, the leading dot means DeviceDetailInfo. The support-function
                ' flags receive the strings from Boolean.TrueString and Boolean.FalseString,
                ' whereas IsAllowIPFilterSetting receives a real Boolean, matching each property's
                ' own type.
                With .DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo
                    ' SupportFunction
                    'コピー: 可
                    .SupportFunction.CopyInfo = Boolean.TrueString
                    'Fax: 可
                    .SupportFunction.Fax = Boolean.TrueString
                    'Fax2: 可
                    .SupportFunction.Fax2 = Boolean.TrueString
                    'プリント: 可
                    .SupportFunction.Print = Boolean.TrueString
                    'スキャン: 可
                    .SupportFunction.Scan = Boolean.TrueString
                    '内蔵HDD: なし
                    .LoadingOption.Hdd.Installed = Boolean.FalseString
                    '[IPアドレスからの登録禁止設定]
                    .SupportFunction.IsAllowIPFilterSetting = True
                End With

                With .DeviceDataB02.Authentication.AuthSetting.AuthMode
                    ' Like the other limits below, this is stored as text, not as a number.
                    .AssignedAuthUser = "800"
                End With

                With .DeviceDataB02.Authentication.AuthCapability
                    ' MaxEntry is a fixed text value. No list in this method is sized from it.
                    .MaxEntry = "1000"
                End With

                With .DeviceDataB02.Address.AbbrConfiguration
                    ' MaxValue "2000" matches the 2000 abbreviation slots created in the Address
                    ' block below. Changing one without the other leaves the stated maximum and
                    ' the list length out of step.
                    .MaxValue = "2000"
                End With

                With .DeviceDataB02.Address.GroupAbbrConfiguration
                    ' "100" matches the 100 group abbreviation slots created below, numbered "001"
                    ' to "100".
                    .MaxValue = "100"
                End With

                With .DeviceDataB02.Address.ProgramKeyConfiguration
                    ' "400" matches the 400 program-key slots created below. Together with 12 keys
                    ' per page, this count explains the 34 page names.
                    .MaxValue = "400"
                End With

                With .DeviceDataB02.Authentication.AuthSetting.CommonMode.IPAddressRangeSettings
                    ' The range list is replaced by a fresh one, which drops any ranges the new
                    ' device held. Clear on the fresh list then ensures the five entries added
                    ' below are the only ones.
                    .IPAddressRangeList = New DataObjectV65.Device.UserAuth.Parameter.CIPAddressRangeList
                    .IPAddressRangeList.Clear()

                    Dim addressRange As DataObjectV65.Device.UserAuth.Parameter.CAddressRange
                    ' Five ranges receive Index "1" to "5" from index.ToString() with no padding;
                    ' for example, index 3 gives "3".
                    For index As Integer = 1 To 5
                        addressRange = New DataObjectV65.Device.UserAuth.Parameter.CAddressRange
                        ' Each new range is reset with ClearRange before its index is set and a
                        ' copy is stored.
                        addressRange.ClearRange()
                        addressRange.Index = index.ToString()
                        ' The list receives a Copy of each range rather than the working object.
                        .IPAddressRangeList.Add(addressRange.Copy())
                    Next
                End With

                With .DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan
                    With .ScanDefault
                        ' ContentNo and SubjectNo "1" name the first of the ten content and ten
                        ' subject entries created in the Scan block further down, which are
                        ' numbered "1" to "10".
                        .SendDetailMode.Email.ContentNo = "1"
                        .SendDetailMode.Email.SubjectNo = "1"
                    End With
                End With

                ' Inside this With the leading dot means Address. The three loops append to its
                ' collections, and the page loop fills ProgramPageNameInf.
                With .DeviceDataB02.Address
                    For index As Integer = 1 To 2000
                        Dim CAbbr As DataObjectV65.Device.Address.CAbbr = New DataObjectV65.Device.Address.CAbbr
                        ' ToString("D3") pads to at least three digits: 7 becomes "007" and 42
                        ' becomes "042". Values from 1000 to 2000 keep all four digits, so the
                        ' last slot is "2000".
                        CAbbr.AbbrNo = index.ToString("D3")
                        ' Every slot starts as NotRegistered. The result is 2000 numbered empty
                        ' slots rather than an empty collection.
                        CAbbr.EditFlag = DataObjectV65.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                        ' A copy is added, so each collection entry is a separate object from the
                        ' loop's working abbreviation.
                        .AbbrCollection.Add(CAbbr.Copy())
                    Next index

                    For index As Integer = 1 To 100
                        Dim CGroupAbbr As DataObjectV65.Device.Address.CGroupAbbr = New DataObjectV65.Device.Address.CGroupAbbr
                        ' Group numbers run from "001" to "100" with the same D3 padding as the
                        ' abbreviations.
                        CGroupAbbr.GroupAbbrNo = index.ToString("D3")
                        CGroupAbbr.EditFlag = DataObjectV65.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                        .GroupAbbrCollection.Add(CGroupAbbr.Copy())
                    Next index

                    ' Program keys run from "001" to "400". CProgramKey.KeyNo is a property of
                    ' each key object and is unrelated to the local KeyNo holding the Mifare key
                    ' number.
                    For index As Integer = 1 To 400
                        Dim CProgramKey As DataObjectV65.Device.Address.CProgramKey = New DataObjectV65.Device.Address.CProgramKey
                        CProgramKey.KeyNo = index.ToString("D3")
                        CProgramKey.EditFlag = DataObjectV65.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                        .ProgramKeyCollection.Add(CProgramKey.Copy())
                    Next index

                    ' 12 keys per page across the 34 pages created next gives 408 slots, enough
                    ' for the 400 program keys above. 33 pages would hold only 396.
                    .ProgramPageNameInf.ProgramKeyPerPage = "12"
                    Dim newProgramPageName As DataObjectV65.Device.Address.Parameter.CProgramPageName
                    ' Page indexes run from "1" to "34". Each entry is a new object, stored as a
                    ' Copy.
                    For index As Integer = 1 To 34
                        newProgramPageName = New DataObjectV65.Device.Address.Parameter.CProgramPageName
                        newProgramPageName.Index = index.ToString()
                        ' Names run "PAGE1" to "PAGE34" and Index "1" to "34" without padding,
                        ' unlike the D3 numbers above. Page entries use EditFlag Registered, while the
                        ' address entries above use NotRegistered.
                        newProgramPageName.Name = "PAGE" & index.ToString()
                        ' Every page is marked as an entry and Registered, so all 34 page names
                        ' are present from the start.
                        newProgramPageName.IsEntry = True
                        newProgramPageName.EditFlag = DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Registered
                        .ProgramPageNameInf.ProgramPageNameList.Add(newProgramPageName.Copy())
                    Next

                    'SearchablePdfLanguage
                    Dim languages As String() = New String() {"En", "Fr", "De", "Ja", "Es", "It", "Ko", "Zh_Cn", "Zh_Tw"}
                    ' languages.Length - 1 is 8, so the loop visits indices 0 to 8 and adds nine
                    ' entries.
                    For languageIndex As Integer = 0 To languages.Length - 1
                        Dim searchablePdfLanguage As DataObjectV65.Device.AdminSetting.Permanent.Parameter.CSearchablePdfLanguage = New DataObjectV65.Device.AdminSetting.Permanent.Parameter.CSearchablePdfLanguage()
                        searchablePdfLanguage.Language = languages(languageIndex)
                        ' Qualified with returnValue because the enclosing With points at Address,
                        ' not Scan. The list receives a Copy of each language entry.
                        returnValue.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.SearchablePdfLanguageList.Add(searchablePdfLanguage.Copy())
                        ' Clearing the local here has no effect on the copy already stored in the
                        ' list.
                        searchablePdfLanguage = Nothing
                    Next

                    ' Written through returnValue.AdminDeviceInfo, outside DeviceDataB02, as one
                    ' fixed string of 0s and 1s. It is stored verbatim; nothing in this method
                    ' builds or checks it.
                    returnValue.AdminDeviceInfo.EnableFunctionInfo2.FunctionBitStatus.FunctionCode = "0000000000000000000000000000000000000000000100000000000001000001"

                End With

                With .DeviceDataB02.Authentication
                    ' AuthType is "Device" for every auth method choice.
                    .AuthSetting.AuthMode.AuthType = "Device"
                    ' NoSetting gives TrackType "AccountPassword". Every other choice, including
                    ' both biometric methods and every card type, gives
                    ' "OnWithUserAuthentication".
                    If (LDeviceAuthMethodType = GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.NoSetting) Then
                        .AuthSetting.TrackMode.TrackType = "AccountPassword"
                    Else
                        .AuthSetting.TrackMode.TrackType = "OnWithUserAuthentication"
                    End If

                    ' Box administration is switched on regardless of the user's choices.
                    .AuthSetting.AuthMode.IsBoxAdmin = True

                    With .AuthSetting.AuthMode.ServerSetting
                        ' DefaultServer "1" refers to the first of the twenty server entries
                        ' created next, whose Index runs from "1" to "20".
                        .DefaultServer = "1"

                        Dim serverInfo As DataObjectV65.Device.UserAuth.Parameter.CAuthenticationServerInfo
                        For index As Integer = 1 To 20
                            serverInfo = New DataObjectV65.Device.UserAuth.Parameter.CAuthenticationServerInfo
                            serverInfo.Index = index.ToString()
                            ' The working object is added directly, without Copy. A new one is
                            ' built on each pass, so no two entries share an instance.
                            .AuthenticationServerInfoList.Add(serverInfo)
                        Next
                    End With

                End With

                With .DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan

                    'Content 1ー10
                    For j As Integer = 1 To 10
                        Dim content As DataObjectV65.Device.AdminSetting.Permanent.Parameter.CContentSetting = New DataObjectV65.Device.AdminSetting.Permanent.Parameter.CContentSetting()
                        ' Content numbers run from "1" to "10". The ScanDefault email ContentNo
                        ' "1" set earlier refers to the first of these.
                        content.ContentNo = j.ToString()
                        .ContentSettingList.Add(content)
                    Next

                    'Subject 1 - 10
                    For j As Integer = 1 To 10
                        Dim subjectSetting As DataObjectV65.Device.AdminSetting.Permanent.Parameter.CSubjectSetting = New DataObjectV65.Device.AdminSetting.Permanent.Parameter.CSubjectSetting
                        ' Subject numbers run from "1" to "10". The default SubjectNo "1" picks
                        ' the first.
                        subjectSetting.SubjectNo = j.ToString()
                        .SubjectSettingList.Add(subjectSetting)
                    Next

                    'Prefix ( 1- 8)
                    For j As Integer = 1 To 8
                        Dim prefix As DataObjectV65.Device.AdminSetting.Permanent.Parameter.CPrefixSetting = New DataObjectV65.Device.AdminSetting.Permanent.Parameter.CPrefixSetting
                        ' Eight prefix entries, Index "1" to "8", with no other fields set.
                        prefix.Index = j.ToString()
                        .PrefixSettingList.Add(prefix)
                    Next

                    'Suffix ( 1- 8)
                    For j As Integer = 1 To 8
                        Dim suffix As DataObjectV65.Device.AdminSetting.Permanent.Parameter.CSuffixSetting = New DataObjectV65.Device.AdminSetting.Permanent.Parameter.CSuffixSetting()
                        ' Eight suffix entries mirror the prefixes, Index "1" to "8".
                        suffix.Index = j.ToString()
                        .SuffixSettingList.Add(suffix)
                    Next

                    ' The TWAIN panel lock timeout is stored as the string "120".
                    .ScanFunction.RealTwainDefault.PanelLockTimeOut = "120"
                End With

                With .DeviceDataB02.DeviceAdminSetting.PermanentSetting.Fax
                    With .CircuitParameter
                        ' NumberOfReceive "2" is written on the main circuit here and again on the
                        ' CircuitParameter under MultiLinesSetting below. Each of the two needs
                        ' its own assignment.
                        .NumberOfReceive = "2"
                        .NumberOfReDial = "3"
                        .IntervalOfReDial = "3"
                        With .CircuitMonitorSound
                            ' The monitor volume is stored as the string "16".
                            .Volume = "16"
                        End With
                    End With

                    With .MultiLinesSetting
                        With .CircuitParameter
                            .NumberOfReceive = "2"
                        End With
                    End With
                End With

                ' The DNS host name and the WebService FriendlyName further down receive the same
                ' literal independently. Changing one does not change the other.
                .DeviceDataB02.DeviceAdminSetting.NetworkSetting.TcpipGeneral.Dns.HostName = "KMBTLOCAL"

                'クライアントFTPのプロキシサーバーにFTPプロキシサーバー
                .DeviceDataB02.DeviceAdminSetting.NetworkSetting.FtpClient.Proxy.ServerAddress = "0.0.0.0"
                'HTTPポート WebDAV
                .DeviceDataB02.DeviceAdminSetting.NetworkSetting.WebDav.IsEnable = True
                'プロキシサーバー
                .DeviceDataB02.DeviceAdminSetting.NetworkSetting.WebDav.Proxy.ServerAddress = "0.0.0.0"
                'friendly name
                .DeviceDataB02.DeviceAdminSetting.NetworkSetting.WebService.WebService.FriendlyName = "KMBTLOCAL"
                'プリントサービス
                .DeviceDataB02.DeviceAdminSetting.NetworkSetting.WebService.PrintService.IsEnable = False
                'スキャンサービス
                .DeviceDataB02.DeviceAdminSetting.NetworkSetting.WebService.ScanService.IsEnable = False

                ' NTP.ServerAddress
                .DeviceDataB02.DeviceAdminSetting.NetworkSetting.Ntp.ServerAddress = "0.0.0.0"

                ' LowPower "15" and SleepMode "30" are independent strings. Nothing here checks
                ' how the two relate.
                .DeviceDataB02.DeviceAdminSetting.PermanentSetting.Power.LowPower.Value = "15"
                .DeviceDataB02.DeviceAdminSetting.PermanentSetting.Power.SleepMode.Value = "30"

                With .DeviceDataB02.DeviceAdminSetting.NetworkSetting.FtpClient
                    ' The FTP proxy port and the FTP client port are both "21", with a 60 timeout.
                    .Proxy.PortNo = "21"
                    .PortNo = "21"
                    .TimeOut = "60"
                End With
                'Windows Networkの設定
                With .DeviceDataB02.DeviceAdminSetting.NetworkSetting.WindowsNetwork
                    ' Windows network identity defaults; the WINS servers for this same object are
                    ' filled later through winsParam.
                    .Host = "KMHOST"
                    .WorkGroup = "WORKGROUP"
                    'Smb Printer
                    Dim SmbPrinter As DataObjectV65.Device.AdminSetting.Network.Parameter.CSmbPrinter = New DataObjectV65.Device.AdminSetting.Network.Parameter.CSmbPrinter()
                    With SmbPrinter
                        ' The SMB printer list gets a single entry with Index "1".
                        .Index = "1"
                        .Name = "KMCOM"
                    End With
                    ' The working object is added directly, not copied.
                    .PrintFunction.SmbPrinterList.Add(SmbPrinter)
                End With

                'Bonjour
                .DeviceDataB02.DeviceAdminSetting.NetworkSetting.Bonjour.BonjourName = "KMBon"

                'メール送信の設定
                With .DeviceDataB02.DeviceAdminSetting.NetworkSetting.MailSend
                    'SMTP-SERVER
                    .ServerAddress = "0.0.0.0"
                    'SMTP -Port No.
                    .PortNo = "25"
                    'SMTP SSL/TLS Port No.
                    .SslTslPortNo = "465"

                    'Time out
                    .TimeOut = "60"

                    'Server Limit
                    .ServerLimit.LimitSize = "0"

                    ' PopBeforeSmtpSetting is stored as the string "5".
                    .Authentication.PopBeforeSmtpSetting = "5"

                End With

                'メール受信の設定
                With .DeviceDataB02.DeviceAdminSetting.NetworkSetting.MailReceive
                    'POP3-SERVER
                    .ServerAddress = "0.0.0.0"
                    'POP3-Port No.
                    .PortNo = "110"
                    'POP3 SSL/TLS Port No.
                    .SslTslPortNo = "995"

                    'Time out
                    .TimeOut = "30"
                End With

                'TCP/IPの共通設定
                'TCP/Socketの設定
                With .DeviceDataB02.DeviceAdminSetting.NetworkSetting.TcpSocket
                    ' Three consecutive TCP socket ports: plain, SSL and ASCII mode.
                    .PortNo = "59158"
                    .SslPortNo = "59159"
                    .AsciiModePortNo = "59160"
                End With

                'Ntp
                With .DeviceDataB02.DeviceAdminSetting.NetworkSetting.Ntp
                    .PollingTime = "60"
                    .PortNo = "123"
                End With

                With .DeviceDataB02.DeviceAdminSetting.PermanentSetting.OperationLevel
                    ' Both operation-level address locks are fixed strings.
                    .FromAddressLock2 = "PriorityUserAddr"
                    .DirectEditAddressLock2 = "Off"
                End With

                With .DeviceDataB02.DeviceAdminSetting
                    With .PermanentSetting.WeeklyTimer
                        ' Cyclecount 0 to 6 maps to Sun through Sat, so the list starts with
                        ' Sunday; for example, pass 3 adds Wed.
                        For Cyclecount As Integer = 0 To 6
                            Dim WeeklyTimer As New DataObjectV65.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                            With WeeklyTimer
                                Select Case Cyclecount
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

                            ' Each day entry is a new object, added without Copy.
                            .WeeklyTimerSettingList.Add(WeeklyTimer)
                        Next
                    End With

                End With

                With .DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel
                    With .SoftKeySetting
                        ' indexKey 0 to 5 yields Copy, Box, Browser, FaxScan, Interrupt and Fax.
                        ' The list order follows the case order.
                        For indexKey As Integer = 0 To 5
                            Dim newKey As DataObjectV65.Device.AdminSetting.Permanent.Parameter.CSoftKey = New DataObjectV65.Device.AdminSetting.Permanent.Parameter.CSoftKey
                            Select Case indexKey
                                Case 0
                                    newKey.Key = "Copy"
                                Case 1
                                    newKey.Key = "Box"
                                Case 2
                                    newKey.Key = "Browser"
                                Case 3
                                    newKey.Key = "FaxScan"
                                Case 4
                                    newKey.Key = "Interrupt"
                                Case 5
                                    newKey.Key = "Fax"
                            End Select
                            .SoftkeyList.Add(newKey)
                        Next
                    End With
                End With
                ' The system key mode is fixed at "None".
                .DeviceDataB02.DeviceAdminSetting.PermanentSetting.SystemPermanentSetting.KeyMode = "None"


                ' For the rest of this With, up to its End With after the DPWS proxies, the
                ' leading dot means NetworkSetting.
                With .DeviceDataB02.DeviceAdminSetting.NetworkSetting
                    'TCP/IPの共通設定
                    With .TcpipGeneral.Address
                        'AutoConfig
                        For AutoConfigcount As Integer = 0 To 3
                            Dim autoConfig As New DataObjectV65.Device.AdminSetting.Network.Parameter.CAutoConfig()
                            With autoConfig
                                .Index = (AutoConfigcount + 1).ToString()
                                Select Case AutoConfigcount
                                    Case 0
                                        autoConfig.Name = "DHCP"
                                    Case 1
                                        autoConfig.Name = "BOOTP"
                                    Case 2
                                        autoConfig.Name = "ARP/PING"
                                    Case 3
                                        autoConfig.Name = "AUTOIP"
                                End Select
                            End With
                            .AutoConfigList.Add(autoConfig)
                        Next
                    End With
                    'Dns
                    With .TcpipGeneral.Dns
                        'DnsSearchDomain
                        For DnsSearchDomaincount As Integer = 0 To 7
                            ' Eight search-domain entries, one per pass from 0 to 7, each left
                            ' with its constructor values and no Index.
                            Dim dnsSearchDomain As New DataObjectV65.Device.AdminSetting.Network.Parameter.CDnsSearchDomain()
                            .DnsSearchDomainList.Add(dnsSearchDomain)
                        Next

                        For DnsServercount As Integer = 0 To 7
                            Dim dnsServer As New DataObjectV65.Device.AdminSetting.Network.Parameter.CDnsServer()
                            .DNSServerList.Add(dnsServer)
                            ' Each IpAddress is set through DNSServerList(DnsServercount) right
                            ' after Add. This reaches the new entry only if the list started
                            ' empty, because pass n then holds exactly n+1 items.
                            .DNSServerList(DnsServercount).IpAddress = "0.0.0.0"
                        Next
                    End With
                    With .RawPort
                        ' Six raw ports with Index "1" to "6". Pass 0 gets 9100, and passes 1 to 5
                        ' get 9112 to 9116.
                        For portcount As Integer = 0 To 5
                            Dim port As New DataObjectV65.Device.AdminSetting.Network.Parameter.CPortSetting()
                            With port
                                .Index = (portcount + 1).ToString()
                                Select Case portcount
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
                            End With
                            .PortSettingList.Add(port)
                        Next

                    End With

                    With .IPFiltering
                        'Admission
                        For Admissionrangecount As Integer = 0 To 4
                            ' Five IPv4 admission ranges with Index "1" to "5". As with the DNS
                            ' servers, indexing by the loop counter after Add reaches the new
                            ' entry only if the list was empty beforehand.
                            Dim addressRange As New DataObjectV65.Device.AdminSetting.Network.Parameter.CFilteringAddressRange()
                            With addressRange
                                .Index = (Admissionrangecount + 1).ToString()
                            End With
                            .Admission.AddressRangeList.Add(addressRange)
                            .Admission.AddressRangeList(Admissionrangecount).StartAddress = "0.0.0.0"
                            .Admission.AddressRangeList(Admissionrangecount).EndAddress = "0.0.0.0"
                        Next

                        'Rejection
                        For Rejectionrangecount As Integer = 0 To 4
                            Dim addressRange As New DataObjectV65.Device.AdminSetting.Network.Parameter.CFilteringAddressRange()
                            With addressRange
                                .Index = (Rejectionrangecount + 1).ToString()
                            End With
                            .Rejection.AddressRangeList.Add(addressRange)
                            .Rejection.AddressRangeList(Rejectionrangecount).StartAddress = "0.0.0.0"
                            .Rejection.AddressRangeList(Rejectionrangecount).EndAddress = "0.0.0.0"
                        Next
                        'IPv6Admission
                        For Admissionrange6count As Integer = 0 To 4
                            Dim addressRange As New DataObjectV65.Device.AdminSetting.Network.Parameter.CFilteringAddressRange()
                            With addressRange
                                .Index = (Admissionrange6count + 1).ToString()
                            End With
                            .IPv6Admission.AddressRangeList.Add(addressRange)
                            .IPv6Admission.AddressRangeList(Admissionrange6count).StartAddress = "::"
                            .IPv6Admission.AddressRangeList(Admissionrange6count).EndAddress = "::"
                        Next

                        'IPv6Rejection
                        For Rejectionrange6count As Integer = 0 To 4
                            ' Five IPv6 rejection ranges with the same index and "::" defaults as
                            ' the IPv6 admission list.
                            Dim addressRange As New DataObjectV65.Device.AdminSetting.Network.Parameter.CFilteringAddressRange()
                            With addressRange
                                .Index = (Rejectionrange6count + 1).ToString()
                            End With
                            .IPv6Rejection.AddressRangeList.Add(addressRange)
                            .IPv6Rejection.AddressRangeList(Rejectionrange6count).StartAddress = "::"
                            .IPv6Rejection.AddressRangeList(Rejectionrange6count).EndAddress = "::"
                        Next

                    End With

                    ' winsParam keeps hold of the Wins object under WindowsNetwork, so the loop
                    ' can still reach it inside the With on winsServer.
                    Dim winsParam As DataObjectV65.Device.AdminSetting.Network.Parameter.CWins = .WindowsNetwork.Wins
                    For index As Integer = 0 To 1
                        Dim winsServer As New DataObjectV65.Device.AdminSetting.Network.Parameter.CWinsServer()
                        With winsServer
                            .Index = (index + 1).ToString()
                            ' Inside With winsServer a leading dot would mean the server itself,
                            ' so the list is reached through winsParam.
                            winsParam.WinsServerList.Add(winsServer)

                            ' Reaching the new entry by index assumes the WINS list was empty
                            ' before the loop.
                            winsParam.WinsServerList(index).IpAddress = "0.0.0.0"
                        End With
                    Next
                    ' Priorities are assigned after the loop by position. Entry 0, with Index "1",
                    ' becomes Primary, and entry 1, with Index "2", becomes Secondary.
                    winsParam.WinsServerList(0).Priority = "Primary"
                    winsParam.WinsServerList(1).Priority = "Secondary"

                    'LDAPの設定
                    With .Ldap
                        ' Five LDAP servers with Index "1" to "5", each given address, ports,
                        ' limits and permission below.
                        For ldapcount As Integer = 0 To 4

                            Dim ldapServer As New DataObjectV65.Device.AdminSetting.Network.Parameter.CLdapServer()
                            ' A new AuthenticationUser is built for each server, always with Index
                            ' "1", so no two servers share one.
                            Dim AuthenticationUser As New DataObjectV65.Device.AdminSetting.Network.Parameter.CAuthenticationUser()

                            AuthenticationUser.Index = "1"
                            With ldapServer
                                .Index = (ldapcount + 1).ToString()
                                ldapServer.AuthenticationUserList.Add(AuthenticationUser)
                            End With
                            .ServerList.Add(ldapServer)

                            ' Port 389 and SSL port 636 are the standard LDAP and LDAPS ports. The
                            ' address is all zero, like the other servers here.
                            .ServerList(ldapcount).ServerAddress = "0.0.0.0"
                            .ServerList(ldapcount).PortNo = "389"
                            .ServerList(ldapcount).SslPortNo = "636"


                            ' The flag is read from returnValue.DeviceData, not from the
                            ' DeviceDataB02 branch written everywhere else here, and this method
                            ' never sets it. True gives MaxResult "10"; False gives "100".
                            If returnValue.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.AppOption.IsSupportSearchLdap Then
                                .ServerList(ldapcount).MaxResult = "10"
                            Else
                                .ServerList(ldapcount).MaxResult = "100"
                            End If


                            .ServerList(ldapcount).TimeOut = "60"

                            ' Attribute-search permission is on for every LDAP server.
                            .ServerList(ldapcount).SearchAttributeAuth.IsPermission = True

                        Next
                    End With

                    'Ippの設定
                    With .Ipp
                        For printercount As Integer = 0 To 5
                            ' Six printer URI entries with Index "1" to "6" and no URI values.
                            Dim printeruri As New DataObjectV65.Device.AdminSetting.Network.Parameter.CPrinterUri()
                            With printeruri
                                .Index = (printercount + 1).ToString()
                            End With
                            .PrinterUriList.Add(printeruri)
                        Next

                        'オペレーション選択の設定
                        For operationcount As Integer = 0 To 5
                            ' Six operations: index 0 is PrintJob and index 5 is
                            ' GetPrinterAttributes, in case order.
                            Dim operation As New DataObjectV65.Device.AdminSetting.Network.Parameter.COperation()
                            With operation
                                .Index = (operationcount + 1).ToString()
                                Select Case operationcount
                                    Case 0
                                        operation.Type = "PrintJob"
                                    Case 1
                                        operation.Type = "ValidateJob"
                                    Case 2
                                        operation.Type = "CancelJob"
                                    Case 3
                                        operation.Type = "GetJobAttributes"
                                    Case 4
                                        operation.Type = "GetJobs"
                                    Case 5
                                        operation.Type = "GetPrinterAttributes"

                                End Select
                            End With
                            .OperationList.Add(operation)
                        Next
                    End With

                    'Snmpの設定
                    With .Snmp
                        ' UDP 161 is the standard SNMP agent port.
                        .UdpPortNo = "161"

                        'コミュニティ名の設定
                        For communitycount As Integer = 0 To 1
                            ' Index and access settings both come from communitycount. Community
                            ' "1" is ReadWrite with name "private", and community "2" is ReadOnly
                            ' with name "public".
                            Dim community As New DataObjectV65.Device.AdminSetting.Network.Parameter.CCommunity()
                            With community
                                .Index = (communitycount + 1).ToString()
                                Select Case communitycount
                                    Case 0
                                        .AccessRight = "ReadWrite"
                                        community.CommunityName = "private"
                                    Case 1
                                        .AccessRight = "ReadOnly"
                                        community.CommunityName = "public"
                                End Select
                            End With
                            .CommunityList.Add(community)
                        Next
                        'ユーザー名の設定
                        For usercount As Integer = 0 To 2
                            ' Three SNMP users: "1" ReadWrite, "2" ReadOnly and "3" Discovery.
                            ' Each gets a name fixed by its case.
                            Dim user As New DataObjectV65.Device.AdminSetting.Network.Parameter.CSnmpUser()
                            With user
                                .Index = (usercount + 1).ToString()
                                Select Case usercount
                                    Case 0
                                        .AccessType = "ReadWrite"
                                        user.UserName = "restrict"
                                    Case 1
                                        .AccessType = "ReadOnly"
                                        user.UserName = "initial"
                                    Case 2
                                        .AccessType = "Discovery"
                                        user.UserName = "public"
                                End Select
                            End With
                            .UserList.Add(user)
                        Next

                    End With

                    ' The S/MIME condition flag is on regardless of other choices.
                    .Smime.IsCondition = True

                    'MailReceive
                    .MailReceiveSmtp.IsEnable = True
                    'SMTP認証設定
                    For smtpauthcount As Integer = 1 To 10
                        ' Ten SMTP auth entries, Index "1" to "10", from ToString with no padding.
                        Dim smtpAuthSetting As New DataObjectV65.Device.AdminSetting.Network.Parameter.CMailReceiveSmtpAuthSetting()
                        With smtpAuthSetting
                            .Index = smtpauthcount.ToString
                        End With
                        .MailReceiveSmtp.MailReceiveSmtpAuthentication.SmtpAuthSettingList.Add(smtpAuthSetting)
                    Next
                    '許可ドメイン一覧
                    For Addmissioncount As Integer = 1 To 50
                        ' Fifty admission-domain entries, numbered "1" to "50".
                        Dim domainInfo As New DataObjectV65.Device.AdminSetting.Network.Parameter.CMailReceiveSmtpDomainInfo
                        With domainInfo
                            .Index = Addmissioncount.ToString
                        End With
                        .MailReceiveSmtp.DomainFilter.AdmissionDomain.DomainInfoList.Add(domainInfo)
                    Next
                    '拒否ドメイン一覧
                    For Rejectioncount As Integer = 1 To 50
                        ' Fifty rejection-domain entries, numbered the same way as the admission
                        ' domains.
                        Dim domainInfo As New DataObjectV65.Device.AdminSetting.Network.Parameter.CMailReceiveSmtpDomainInfo
                        With domainInfo
                            .Index = Rejectioncount.ToString
                        End With
                        .MailReceiveSmtp.DomainFilter.RejectionDomain.DomainInfoList.Add(domainInfo)
                    Next

                    'netconfig.IPsec
                    With .TcpipGeneral.Ipsec
                        ' IPsec stays disabled, yet all its nested lists are still filled with
                        ' numbered empty entries.
                        .IsEnable = False
                        'DiffieHellman
                        With .Ike2.DiffieHellman
                            ' Four Diffie-Hellman entries, Index "1" to "4".
                            For diffiehellmancount As Integer = 1 To 4
                                Dim diffieHellmanInfo As New DataObjectV65.Device.AdminSetting.Network.Parameter.CDiffieHellmanInfo()
                                With diffieHellmanInfo
                                    .Index = (diffiehellmancount).ToString()
                                End With
                                .DiffieHellmanList.Add(diffieHellmanInfo)
                            Next
                            ' Only position 0, the entry with Index "1", receives a group. This
                            ' assumes the list had no entries before the loop.
                            .DiffieHellmanList(0).DiffieHellmanGroup = "Group1"
                        End With
                        'IpsecSa
                        With .IpsecSa
                            ' Ten SAs. Inside With sainfo, .DiffieHellman2 refers to the SA being
                            ' built, while .IpsecSaInfoList after End With refers back to IpsecSa.
                            For ipsecSacount As Integer = 1 To 10
                                Dim sainfo As New DataObjectV65.Device.AdminSetting.Network.Parameter.CIpsecSaInfo()
                                With sainfo
                                    .Index = (ipsecSacount).ToString()


                                    'DiffieHellman2
                                    For diffieHellman2count As Integer = 1 To 4
                                        ' Each SA gets its own four Diffie-Hellman entries, so the
                                        ' ten SAs carry forty in total.
                                        Dim diffieHellmanInfo As New DataObjectV65.Device.AdminSetting.Network.Parameter.CDiffieHellmanInfo()
                                        With diffieHellmanInfo
                                            .Index = (diffieHellman2count).ToString()
                                        End With
                                        .DiffieHellman2.DiffieHellmanList.Add(diffieHellmanInfo)
                                    Next


                                    ' In every SA, only the first entry of its own list receives
                                    ' Group1.
                                    .DiffieHellman2.DiffieHellmanList(0).DiffieHellmanGroup = "Group1"

                                End With
                                .IpsecSaInfoList.Add(sainfo)
                            Next

                        End With
                        'CorrespondencePartAddress
                        With .CorrespondencePartAddress
                            For pfsInfocount As Integer = 1 To 10
                                ' Ten PFS entries, Index "1" to "10".
                                Dim Pfsinfo As New DataObjectV65.Device.AdminSetting.Network.Parameter.CPfsInfo()
                                With Pfsinfo
                                    .Index = (pfsInfocount).ToString()
                                End With
                                .PfsInfoList.Add(Pfsinfo)
                            Next

                        End With
                        'ProtocolAssign
                        With .ProtocolAssign
                            For protocolAssigncount As Integer = 1 To 10
                                ' Ten protocol-assign entries, numbered like the PFS list.
                                Dim ProtocolAssignInfo As New DataObjectV65.Device.AdminSetting.Network.Parameter.CProtocolAssignInfo()
                                With ProtocolAssignInfo
                                    .Index = (protocolAssigncount).ToString()
                                End With
                                .ProtocolAssignList.Add(ProtocolAssignInfo)
                            Next
                        End With
                        'IpsecPolicy
                        With .IpsecPolicy
                            For ipsecPolicyCount As Integer = 1 To 10
                                ' Ten IPsec policies, the last of the IPsec lists filled here.
                                Dim ipsecInfo As New DataObjectV65.Device.AdminSetting.Network.Parameter.CIpsecPolicyInfo()
                                With ipsecInfo
                                    .Index = (ipsecPolicyCount).ToString()
                                End With
                                .IpsecPolicyList.Add(ipsecInfo)
                            Next
                        End With
                    End With
                    With .WebService.DpwsExtensionSetting
                        ' ItemClear removes any proxy entries the new object held. The list then
                        ' holds exactly the three added next, Index "1" to "3".
                        .ProxySettingList.ItemClear()
                        For proxycount As Integer = 0 To 2
                            Dim Proxysetting As New DataObjectV65.Device.AdminSetting.Network.Parameter.CProxySetting()
                            With Proxysetting
                                .Index = (proxycount + 1).ToString()
                            End With
                            .ProxySettingList.Add(Proxysetting)
                        Next
                    End With
                End With

                With .DeviceDataB02
                    With .DeviceAdminSetting.PermanentSetting
                        ' Twenty licence reference groups, with ReferGroupNo "1" to "20".
                        For i As Integer = 1 To 20
                            Dim referLicenceSetting As New DataObjectV65.Device.AdminSetting.Permanent.Parameter.CReferLicenceGroup
                            With referLicenceSetting
                                .ReferGroupNo = i.ToString()
                            End With
                            .ReferLicenceSetting.ReferLicenceGroupList.Add(referLicenceSetting)
                        Next
                    End With
                End With

                '-----------------------------------------
                '[DeviceDetailInfo]
                '認証デバイス ローダブルデバイス
                With .DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption
                    ' All three devices start Off and the biometric device type starts empty. Only
                    ' the AuthDataType Select Case at the end switches any of them On.
                    .CardAuthenticationDevice = "Off"
                    .LoadableDevice = "Off"
                    .BiometricAuthenticationDevice = "Off"
                    .BiometricAuthDeviceType = ""

                    '認証デバイスを選択した時は、それ以外のカードの種類はFalse(OFF)とする
                    With .EnableCardType
                        ' Ten of the twelve flags set True at the start are written False here,
                        ' while EnableMultiple and EnableAndroid are left alone. The AuthDataType
                        ' Select Case relies on this reset and turns on only the flags for the
                        ' detected type.
                        .EnableFcfCampus = False             '1003
                        .EnableFcfGeneral = False            '1002
                        .EnableFelica = False                '   1
                        .EnableFelicaPrivate = False     '1004
                        .EnableHid = False                   '2003
                        .EnableHidiClass = False         '2000
                        .EnableLegicPid = False              '2002
                        .EnableMifare = False                '   3
                        .EnableMifarePid = False             '3004
                        .EnableSsfc = False                  '   9
                    End With

                End With

                With .DeviceDataB02.DeviceAdminSetting
                    With .PermanentSetting.AuthDeviceSetting
                        ' Defaults to False. Only the two biometric branches set it True.
                        .IsPrinterJobStoreMode = False
                        ' One branch at most runs for the chosen auth method. A value with no
                        ' matching Case leaves DeviceAuthMethod and CardType at their constructor
                        ' values and adds nothing to EnableCardTypeList.
                        Select Case LDeviceAuthMethodType
                            Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.NoSetting
                                ' NoSetting still writes CardType "Felica" and SecurityLevel "3",
                                ' so those fields hold values even though DeviceAuthMethod is
                                ' "None".
                                .DeviceAuthMethod = "None"
                                .CardAuthSetting.CardType = "Felica"
                                .BiometricAuthSetting.SecurityLevel = "3"


                            ' The two biometric branches differ only in BiometricAuthDeviceType,
                            ' "Au101" versus "Au102". That string is what the Biometric case at
                            ' the end copies into LoadingOption.
                            Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.BiometricAuth101
                                'BiometricAuth Au101
                                .DeviceAuthMethod = "BiometricAuth"
                                .CardAuthSetting.CardType = "Felica"
                                .BiometricAuthSetting.SecurityLevel = "3"
                                .BiometricAuthSetting.IsAlarmSound = True
                                .BiometricAuthSetting.BioActionSetting = "OneOnMulti"
                                ' Job store mode is turned on only in the biometric branches.
                                .IsPrinterJobStoreMode = True
                                .BiometricAuthSetting.BiometricAuthDeviceType = "Au101"

                            Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.BiometricAuth102
                                'BiometricAuth Au102
                                .DeviceAuthMethod = "BiometricAuth"
                                .CardAuthSetting.CardType = "Felica"
                                .BiometricAuthSetting.SecurityLevel = "3"
                                .BiometricAuthSetting.IsAlarmSound = True
                                .BiometricAuthSetting.BioActionSetting = "OneOnMulti"
                                .IsPrinterJobStoreMode = True
                                .BiometricAuthSetting.BiometricAuthDeviceType = "Au102"

                            ' Plain CardAuth writes the method and CardType "Felica" but adds no
                            ' EnableCardTypeList entry. CardTypeFelica, just below, writes the
                            ' same fields and also adds the entry.
                            Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardAuth
                                .DeviceAuthMethod = "CardAuth"
                                .CardAuthSetting.CardType = "Felica"
                                .CardAuthSetting.CardActionSetting = "CardOnly"
                                .BiometricAuthSetting.SecurityLevel = "3"

                            Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeFelica
                                .DeviceAuthMethod = "CardAuth"
                                .CardAuthSetting.CardType = "Felica"
                                .CardAuthSetting.CardActionSetting = "CardOnly"
                                .BiometricAuthSetting.SecurityLevel = "3"
                                ' CardType is set on the shared newEnableCardType just before it
                                ' is added, so the list entry carries the same string as
                                ' CardAuthSetting.CardType.
                                newEnableCardType.CardType = "Felica"
                                .CardAuthSetting.EnableCardTypeList.Add(newEnableCardType)

                            Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeMifare
                                .DeviceAuthMethod = "CardAuth"
                                ' Mifare follows the Felica pattern. Only the CardType string
                                ' differs in both places.
                                .CardAuthSetting.CardType = "Mifare"
                                .CardAuthSetting.CardActionSetting = "CardOnly"
                                .BiometricAuthSetting.SecurityLevel = "3"
                                newEnableCardType.CardType = "Mifare"
                                .CardAuthSetting.EnableCardTypeList.Add(newEnableCardType)

                            Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeHID
                                .DeviceAuthMethod = "CardAuth"
                                .CardAuthSetting.CardType = "Hid"
                                .CardAuthSetting.CardActionSetting = "CardOnly"
                                .BiometricAuthSetting.SecurityLevel = "3"
                                newEnableCardType.CardType = "Hid"
                                .CardAuthSetting.EnableCardTypeList.Add(newEnableCardType)

                            Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeMultiple
                                .DeviceAuthMethod = "CardAuth"
                                ' "Multiple" goes into both CardType and the list entry.
                                ' EnableMultiple itself was set True at the start and never reset.
                                .CardAuthSetting.CardType = "Multiple"
                                .CardAuthSetting.CardActionSetting = "CardOnly"
                                .BiometricAuthSetting.SecurityLevel = "3"
                                newEnableCardType.CardType = "Multiple"
                                .CardAuthSetting.EnableCardTypeList.Add(newEnableCardType)

                            Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeHIDiClass
                                .DeviceAuthMethod = "CardAuth"
                                .CardAuthSetting.CardType = "HidIClass"
                                .CardAuthSetting.CardActionSetting = "CardOnly"
                                .BiometricAuthSetting.SecurityLevel = "3"
                                ' IdLength comes from the HID iClass form, which opens under the
                                ' same condition as this branch.
                                .CardAuthSetting.CardAuthAttributeSetting.HidIClass.IdLength = IdLength
                                ' Besides the HID iClass fields, this branch writes
                                ' LoadableDriverData "Exist" on the FelicaPrivate attributes, as
                                ' the Ssfc branch also does.
                                .CardAuthSetting.CardAuthAttributeSetting.FelicaPrivate.LoadableDriverData = "Exist"
                                newEnableCardType.CardType = "HidIClass"
                                .CardAuthSetting.EnableCardTypeList.Add(newEnableCardType)

                            Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeFcfGeneral
                                .DeviceAuthMethod = "CardAuth"
                                .CardAuthSetting.CardType = "FcfGeneral"
                                .CardAuthSetting.CardActionSetting = "CardOnly"
                                .BiometricAuthSetting.SecurityLevel = "3"
                                newEnableCardType.CardType = "FcfGeneral"
                                .CardAuthSetting.EnableCardTypeList.Add(newEnableCardType)

                            Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeFcfCampus
                                .DeviceAuthMethod = "CardAuth"
                                .CardAuthSetting.CardType = "FcfCampus"
                                .CardAuthSetting.CardActionSetting = "CardOnly"
                                .BiometricAuthSetting.SecurityLevel = "3"
                                newEnableCardType.CardType = "FcfCampus"
                                .CardAuthSetting.EnableCardTypeList.Add(newEnableCardType)

                            Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeSsfc
                                .DeviceAuthMethod = "CardAuth"
                                .CardAuthSetting.CardType = "Ssfc"
                                .CardAuthSetting.CardActionSetting = "CardOnly"
                                ' Ssfc also writes LoadableDriverData "Exist", the same fixed
                                ' value as HidIClass, rather than a file chosen by the user.
                                .CardAuthSetting.CardAuthAttributeSetting.FelicaPrivate.LoadableDriverData = "Exist"
                                .BiometricAuthSetting.SecurityLevel = "3"
                                newEnableCardType.CardType = "Ssfc"
                                .CardAuthSetting.EnableCardTypeList.Add(newEnableCardType)

                            Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeMifarePid
                                .DeviceAuthMethod = "CardAuth"
                                .CardAuthSetting.CardType = "MifarePid"
                                .CardAuthSetting.CardActionSetting = "CardOnly"
                                .BiometricAuthSetting.SecurityLevel = "3"
                                ' The four Mifare values from the PID form are written here. Their
                                ' defaults of "", "", "1" and "0" would apply only if the form had
                                ' not run, which this same condition rules out.
                                .CardAuthSetting.CardAuthAttributeSetting.MifarePid.MifareKey1 = MifareKey1
                                .CardAuthSetting.CardAuthAttributeSetting.MifarePid.MifareKey2 = MifareKey2
                                .CardAuthSetting.CardAuthAttributeSetting.MifarePid.BlockNo = BlockNo
                                .CardAuthSetting.CardAuthAttributeSetting.MifarePid.KeyNo = KeyNo
                                newEnableCardType.CardType = "MifarePid"
                                .CardAuthSetting.EnableCardTypeList.Add(newEnableCardType)

                            Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeLegicPid
                                .DeviceAuthMethod = "CardAuth"
                                .CardAuthSetting.CardType = "LegicPid"
                                .CardAuthSetting.CardActionSetting = "CardOnly"
                                .BiometricAuthSetting.SecurityLevel = "3"
                                ' IdStamp and PidLength come from the LEGIC form, which runs only
                                ' for this auth method.
                                .CardAuthSetting.CardAuthAttributeSetting.LegicPid.IdStamp = IdStamp
                                .CardAuthSetting.CardAuthAttributeSetting.LegicPid.PidLength = PidLength
                                newEnableCardType.CardType = "LegicPid"
                                .CardAuthSetting.EnableCardTypeList.Add(newEnableCardType)

                            Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeFelicaPrivate
                                .DeviceAuthMethod = "CardAuth"
                                .CardAuthSetting.CardType = "FelicaPrivate"
                                .CardAuthSetting.CardActionSetting = "CardOnly"
                                .BiometricAuthSetting.SecurityLevel = "3"
                                ' LoadableDriverData receives FelicaPrivateConfigFile. It is empty
                                ' if the user cancelled either dialog or the key form threw. The
                                ' extra card types that also opened those dialogs do not store it.
                                .CardAuthSetting.CardAuthAttributeSetting.FelicaPrivate.LoadableDriverData = FelicaPrivateConfigFile
                                newEnableCardType.CardType = "FelicaPrivate"
                                .CardAuthSetting.EnableCardTypeList.Add(newEnableCardType)

                            Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeAndroid
                                .DeviceAuthMethod = "CardAuth"
                                ' Android follows the plain card pattern. EnableAndroid was
                                ' already set True at the start and is not reset.
                                .CardAuthSetting.CardType = "Android"
                                .CardAuthSetting.CardActionSetting = "CardOnly"
                                .BiometricAuthSetting.SecurityLevel = "3"
                                newEnableCardType.CardType = "Android"
                                .CardAuthSetting.EnableCardTypeList.Add(newEnableCardType)

                            ' Indala writes the same "ExtraCardType_116" strings as plain
                            ' ExtraCardType_116. Unlike that member, it was not in the
                            ' FeliCa-private dialog list, so no file or key form appeared for it.
                            ' If both enum members share a value, only this earlier Case runs,
                            ' because VB stops at the first match.
                            Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_116_Indala
                                .DeviceAuthMethod = "CardAuth"
                                .CardAuthSetting.CardType = "ExtraCardType_116"
                                .CardAuthSetting.CardActionSetting = "CardOnly"
                                .BiometricAuthSetting.SecurityLevel = "3"
                                newEnableCardType.CardType = "ExtraCardType_116"
                                .CardAuthSetting.EnableCardTypeList.Add(newEnableCardType)

                            ' The Text variant writes "ExtraCardType_117", the same as the plain
                            ' ExtraCardType_117 branch further down, and it also skipped the
                            ' FeliCa-private dialogs.
                            Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_117_Text
                                .DeviceAuthMethod = "CardAuth"
                                .CardAuthSetting.CardType = "ExtraCardType_117"
                                .CardAuthSetting.CardActionSetting = "CardOnly"
                                .BiometricAuthSetting.SecurityLevel = "3"
                                newEnableCardType.CardType = "ExtraCardType_117"
                                .CardAuthSetting.EnableCardTypeList.Add(newEnableCardType)

                            ' From here to 255 every branch follows one pattern. The stored string
                            ' is the enum member name minus its leading "CardType", so
                            ' CardTypeExtraCardType_100 stores "ExtraCardType_100" in both
                            ' CardType and the list entry.
                            Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_100
                                .DeviceAuthMethod = "CardAuth"
                                .CardAuthSetting.CardType = "ExtraCardType_100"
                                .CardAuthSetting.CardActionSetting = "CardOnly"
                                .BiometricAuthSetting.SecurityLevel = "3"
                                newEnableCardType.CardType = "ExtraCardType_100"
                                .CardAuthSetting.EnableCardTypeList.Add(newEnableCardType)
                            Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_101
                                .DeviceAuthMethod = "CardAuth"
                                .CardAuthSetting.CardType = "ExtraCardType_101"
                                .CardAuthSetting.CardActionSetting = "CardOnly"
                                .BiometricAuthSetting.SecurityLevel = "3"
                                newEnableCardType.CardType = "ExtraCardType_101"
                                .CardAuthSetting.EnableCardTypeList.Add(newEnableCardType)
                            Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_102
                                .DeviceAuthMethod = "CardAuth"
                                .CardAuthSetting.CardType = "ExtraCardType_102"
                                .CardAuthSetting.CardActionSetting = "CardOnly"
                                .BiometricAuthSetting.SecurityLevel = "3"
                                newEnableCardType.CardType = "ExtraCardType_102"
                                .CardAuthSetting.EnableCardTypeList.Add(newEnableCardType)
                            ' Trace for ExtraCardType_103: the main form returns it, the
                            ' FeliCa-private file dialog and, after OK, the key form open, and
                            ' then this branch writes only the method, card type, action, security
                            ' level and list entry.
                            Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_103
                                .DeviceAuthMethod = "CardAuth"
                                .CardAuthSetting.CardType = "ExtraCardType_103"
                                .CardAuthSetting.CardActionSetting = "CardOnly"
                                .BiometricAuthSetting.SecurityLevel = "3"
                                newEnableCardType.CardType = "ExtraCardType_103"
                                .CardAuthSetting.EnableCardTypeList.Add(newEnableCardType)
                            Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_104
                                .DeviceAuthMethod = "CardAuth"
                                .CardAuthSetting.CardType = "ExtraCardType_104"
                                .CardAuthSetting.CardActionSetting = "CardOnly"
                                .BiometricAuthSetting.SecurityLevel = "3"
                                newEnableCardType.CardType = "ExtraCardType_104"
                                .CardAuthSetting.EnableCardTypeList.Add(newEnableCardType)
                            Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_105
                                .DeviceAuthMethod = "CardAuth"
                                .CardAuthSetting.CardType = "ExtraCardType_105"
                                .CardAuthSetting.CardActionSetting = "CardOnly"
                                .BiometricAuthSetting.SecurityLevel = "3"
                                newEnableCardType.CardType = "ExtraCardType_105"
                                .CardAuthSetting.EnableCardTypeList.Add(newEnableCardType)
                            ' For ExtraCardType_106, as for any value other than NoSetting,
                            ' TrackType was already set to "OnWithUserAuthentication" in the
                            ' Authentication block.
                            Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_106
                                .DeviceAuthMethod = "CardAuth"
                                .CardAuthSetting.CardType = "ExtraCardType_106"
                                .CardAuthSetting.CardActionSetting = "CardOnly"
                                .BiometricAuthSetting.SecurityLevel = "3"
                                newEnableCardType.CardType = "ExtraCardType_106"
                                .CardAuthSetting.EnableCardTypeList.Add(newEnableCardType)
                            Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_107
                                .DeviceAuthMethod = "CardAuth"
                                .CardAuthSetting.CardType = "ExtraCardType_107"
                                .CardAuthSetting.CardActionSetting = "CardOnly"
                                .BiometricAuthSetting.SecurityLevel = "3"
                                newEnableCardType.CardType = "ExtraCardType_107"
                                .CardAuthSetting.EnableCardTypeList.Add(newEnableCardType)
                            Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_108
                                .DeviceAuthMethod = "CardAuth"
                                .CardAuthSetting.CardType = "ExtraCardType_108"
                                .CardAuthSetting.CardActionSetting = "CardOnly"
                                .BiometricAuthSetting.SecurityLevel = "3"
                                newEnableCardType.CardType = "ExtraCardType_108"
                                .CardAuthSetting.EnableCardTypeList.Add(newEnableCardType)
                            Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_109
                                .DeviceAuthMethod = "CardAuth"
                                .CardAuthSetting.CardType = "ExtraCardType_109"
                                .CardAuthSetting.CardActionSetting = "CardOnly"
                                .BiometricAuthSetting.SecurityLevel = "3"
                                newEnableCardType.CardType = "ExtraCardType_109"
                                .CardAuthSetting.EnableCardTypeList.Add(newEnableCardType)
                            ' IsPrinterJobStoreMode keeps the False written before this Select
                            ' Case, because only the biometric branches change it.
                            Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_110
                                .DeviceAuthMethod = "CardAuth"
                                .CardAuthSetting.CardType = "ExtraCardType_110"
                                .CardAuthSetting.CardActionSetting = "CardOnly"
                                .BiometricAuthSetting.SecurityLevel = "3"
                                newEnableCardType.CardType = "ExtraCardType_110"
                                .CardAuthSetting.EnableCardTypeList.Add(newEnableCardType)
                            Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_111
                                .DeviceAuthMethod = "CardAuth"
                                .CardAuthSetting.CardType = "ExtraCardType_111"
                                .CardAuthSetting.CardActionSetting = "CardOnly"
                                .BiometricAuthSetting.SecurityLevel = "3"
                                newEnableCardType.CardType = "ExtraCardType_111"
                                .CardAuthSetting.EnableCardTypeList.Add(newEnableCardType)
                            Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_112
                                .DeviceAuthMethod = "CardAuth"
                                .CardAuthSetting.CardType = "ExtraCardType_112"
                                .CardAuthSetting.CardActionSetting = "CardOnly"
                                .BiometricAuthSetting.SecurityLevel = "3"
                                newEnableCardType.CardType = "ExtraCardType_112"
                                .CardAuthSetting.EnableCardTypeList.Add(newEnableCardType)
                            Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_113
                                .DeviceAuthMethod = "CardAuth"
                                .CardAuthSetting.CardType = "ExtraCardType_113"
                                .CardAuthSetting.CardActionSetting = "CardOnly"
                                .BiometricAuthSetting.SecurityLevel = "3"
                                newEnableCardType.CardType = "ExtraCardType_113"
                                .CardAuthSetting.EnableCardTypeList.Add(newEnableCardType)
                            ' SecurityLevel "3" is written on BiometricAuthSetting even in card
                            ' branches such as ExtraCardType_114, matching every other card
                            ' branch.
                            Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_114
                                .DeviceAuthMethod = "CardAuth"
                                .CardAuthSetting.CardType = "ExtraCardType_114"
                                .CardAuthSetting.CardActionSetting = "CardOnly"
                                .BiometricAuthSetting.SecurityLevel = "3"
                                newEnableCardType.CardType = "ExtraCardType_114"
                                .CardAuthSetting.EnableCardTypeList.Add(newEnableCardType)
                            Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_115
                                .DeviceAuthMethod = "CardAuth"
                                .CardAuthSetting.CardType = "ExtraCardType_115"
                                .CardAuthSetting.CardActionSetting = "CardOnly"
                                .BiometricAuthSetting.SecurityLevel = "3"
                                newEnableCardType.CardType = "ExtraCardType_115"
                                .CardAuthSetting.EnableCardTypeList.Add(newEnableCardType)
                            ' Plain ExtraCardType_116 appears in the FeliCa-private dialog list,
                            ' so choosing it opens the file dialog, while the _116_Indala member,
                            ' which writes identical strings, does not.
                            Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_116
                                .DeviceAuthMethod = "CardAuth"
                                .CardAuthSetting.CardType = "ExtraCardType_116"
                                .CardAuthSetting.CardActionSetting = "CardOnly"
                                .BiometricAuthSetting.SecurityLevel = "3"
                                newEnableCardType.CardType = "ExtraCardType_116"
                                .CardAuthSetting.EnableCardTypeList.Add(newEnableCardType)
                            ' Plain ExtraCardType_117 shares its stored strings with _117_Text,
                            ' and only this member triggers the FeliCa-private dialogs.
                            Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_117
                                .DeviceAuthMethod = "CardAuth"
                                .CardAuthSetting.CardType = "ExtraCardType_117"
                                .CardAuthSetting.CardActionSetting = "CardOnly"
                                .BiometricAuthSetting.SecurityLevel = "3"
                                newEnableCardType.CardType = "ExtraCardType_117"
                                .CardAuthSetting.EnableCardTypeList.Add(newEnableCardType)
                            Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_118
                                .DeviceAuthMethod = "CardAuth"
                                .CardAuthSetting.CardType = "ExtraCardType_118"
                                .CardAuthSetting.CardActionSetting = "CardOnly"
                                .BiometricAuthSetting.SecurityLevel = "3"
                                newEnableCardType.CardType = "ExtraCardType_118"
                                .CardAuthSetting.EnableCardTypeList.Add(newEnableCardType)
                            Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_119
                                .DeviceAuthMethod = "CardAuth"
                                .CardAuthSetting.CardType = "ExtraCardType_119"
                                .CardAuthSetting.CardActionSetting = "CardOnly"
                                .BiometricAuthSetting.SecurityLevel = "3"
                                newEnableCardType.CardType = "ExtraCardType_119"
                                .CardAuthSetting.EnableCardTypeList.Add(newEnableCardType)
                            ' For ExtraCardType_120, EnableCardTypeList gains exactly one entry:
                            ' the shared object, now carrying "ExtraCardType_120".
                            Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_120
                                .DeviceAuthMethod = "CardAuth"
                                .CardAuthSetting.CardType = "ExtraCardType_120"
                                .CardAuthSetting.CardActionSetting = "CardOnly"
                                .BiometricAuthSetting.SecurityLevel = "3"
                                newEnableCardType.CardType = "ExtraCardType_120"
                                .CardAuthSetting.EnableCardTypeList.Add(newEnableCardType)
                            Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_121
                                .DeviceAuthMethod = "CardAuth"
                                .CardAuthSetting.CardType = "ExtraCardType_121"
                                .CardAuthSetting.CardActionSetting = "CardOnly"
                                .BiometricAuthSetting.SecurityLevel = "3"
                                newEnableCardType.CardType = "ExtraCardType_121"
                                .CardAuthSetting.EnableCardTypeList.Add(newEnableCardType)
                            Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_122
                                .DeviceAuthMethod = "CardAuth"
                                .CardAuthSetting.CardType = "ExtraCardType_122"
                                .CardAuthSetting.CardActionSetting = "CardOnly"
                                .BiometricAuthSetting.SecurityLevel = "3"
                                newEnableCardType.CardType = "ExtraCardType_122"
                                .CardAuthSetting.EnableCardTypeList.Add(newEnableCardType)
                            Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_123
                                .DeviceAuthMethod = "CardAuth"
                                .CardAuthSetting.CardType = "ExtraCardType_123"
                                .CardAuthSetting.CardActionSetting = "CardOnly"
                                .BiometricAuthSetting.SecurityLevel = "3"
                                newEnableCardType.CardType = "ExtraCardType_123"
                                .CardAuthSetting.EnableCardTypeList.Add(newEnableCardType)
                            ' The Mifare PID, LEGIC PID and HID iClass attribute blocks are not
                            ' written in extra-type branches, so for ExtraCardType_124 they keep
                            ' their constructor values.
                            Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_124
                                .DeviceAuthMethod = "CardAuth"
                                .CardAuthSetting.CardType = "ExtraCardType_124"
                                .CardAuthSetting.CardActionSetting = "CardOnly"
                                .BiometricAuthSetting.SecurityLevel = "3"
                                newEnableCardType.CardType = "ExtraCardType_124"
                                .CardAuthSetting.EnableCardTypeList.Add(newEnableCardType)
                            Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_125
                                .DeviceAuthMethod = "CardAuth"
                                .CardAuthSetting.CardType = "ExtraCardType_125"
                                .CardAuthSetting.CardActionSetting = "CardOnly"
                                .BiometricAuthSetting.SecurityLevel = "3"
                                newEnableCardType.CardType = "ExtraCardType_125"
                                .CardAuthSetting.EnableCardTypeList.Add(newEnableCardType)
                            Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_126
                                .DeviceAuthMethod = "CardAuth"
                                .CardAuthSetting.CardType = "ExtraCardType_126"
                                .CardAuthSetting.CardActionSetting = "CardOnly"
                                .BiometricAuthSetting.SecurityLevel = "3"
                                newEnableCardType.CardType = "ExtraCardType_126"
                                .CardAuthSetting.EnableCardTypeList.Add(newEnableCardType)
                            Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_127
                                .DeviceAuthMethod = "CardAuth"
                                .CardAuthSetting.CardType = "ExtraCardType_127"
                                .CardAuthSetting.CardActionSetting = "CardOnly"
                                .BiometricAuthSetting.SecurityLevel = "3"
                                newEnableCardType.CardType = "ExtraCardType_127"
                                .CardAuthSetting.EnableCardTypeList.Add(newEnableCardType)
                            ' FelicaPrivateConfigFile may hold a chosen config for
                            ' ExtraCardType_128, but this branch does not write
                            ' LoadableDriverData, so that value is not stored.
                            Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_128
                                .DeviceAuthMethod = "CardAuth"
                                .CardAuthSetting.CardType = "ExtraCardType_128"
                                .CardAuthSetting.CardActionSetting = "CardOnly"
                                .BiometricAuthSetting.SecurityLevel = "3"
                                newEnableCardType.CardType = "ExtraCardType_128"
                                .CardAuthSetting.EnableCardTypeList.Add(newEnableCardType)
                            Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_129
                                .DeviceAuthMethod = "CardAuth"
                                .CardAuthSetting.CardType = "ExtraCardType_129"
                                .CardAuthSetting.CardActionSetting = "CardOnly"
                                .BiometricAuthSetting.SecurityLevel = "3"
                                newEnableCardType.CardType = "ExtraCardType_129"
                                .CardAuthSetting.EnableCardTypeList.Add(newEnableCardType)
                            Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_130
                                .DeviceAuthMethod = "CardAuth"
                                .CardAuthSetting.CardType = "ExtraCardType_130"
                                .CardAuthSetting.CardActionSetting = "CardOnly"
                                .BiometricAuthSetting.SecurityLevel = "3"
                                newEnableCardType.CardType = "ExtraCardType_130"
                                .CardAuthSetting.EnableCardTypeList.Add(newEnableCardType)
                            Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_131
                                .DeviceAuthMethod = "CardAuth"
                                .CardAuthSetting.CardType = "ExtraCardType_131"
                                .CardAuthSetting.CardActionSetting = "CardOnly"
                                .BiometricAuthSetting.SecurityLevel = "3"
                                newEnableCardType.CardType = "ExtraCardType_131"
                                .CardAuthSetting.EnableCardTypeList.Add(newEnableCardType)
                            ' If the user cancels the file dialog for ExtraCardType_132, this
                            ' branch writes exactly the same fields as when a file is chosen.
                            Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_132
                                .DeviceAuthMethod = "CardAuth"
                                .CardAuthSetting.CardType = "ExtraCardType_132"
                                .CardAuthSetting.CardActionSetting = "CardOnly"
                                .BiometricAuthSetting.SecurityLevel = "3"
                                newEnableCardType.CardType = "ExtraCardType_132"
                                .CardAuthSetting.EnableCardTypeList.Add(newEnableCardType)
                            Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_133
                                .DeviceAuthMethod = "CardAuth"
                                .CardAuthSetting.CardType = "ExtraCardType_133"
                                .CardAuthSetting.CardActionSetting = "CardOnly"
                                .BiometricAuthSetting.SecurityLevel = "3"
                                newEnableCardType.CardType = "ExtraCardType_133"
                                .CardAuthSetting.EnableCardTypeList.Add(newEnableCardType)
                            Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_134
                                .DeviceAuthMethod = "CardAuth"
                                .CardAuthSetting.CardType = "ExtraCardType_134"
                                .CardAuthSetting.CardActionSetting = "CardOnly"
                                .BiometricAuthSetting.SecurityLevel = "3"
                                newEnableCardType.CardType = "ExtraCardType_134"
                                .CardAuthSetting.EnableCardTypeList.Add(newEnableCardType)
                            Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_135
                                .DeviceAuthMethod = "CardAuth"
                                .CardAuthSetting.CardType = "ExtraCardType_135"
                                .CardAuthSetting.CardActionSetting = "CardOnly"
                                .BiometricAuthSetting.SecurityLevel = "3"
                                newEnableCardType.CardType = "ExtraCardType_135"
                                .CardAuthSetting.EnableCardTypeList.Add(newEnableCardType)
                            ' An exception from the key form for ExtraCardType_136 is swallowed in
                            ' the dialog section, and this branch still runs unchanged.
                            Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_136
                                .DeviceAuthMethod = "CardAuth"
                                .CardAuthSetting.CardType = "ExtraCardType_136"
                                .CardAuthSetting.CardActionSetting = "CardOnly"
                                .BiometricAuthSetting.SecurityLevel = "3"
                                newEnableCardType.CardType = "ExtraCardType_136"
                                .CardAuthSetting.EnableCardTypeList.Add(newEnableCardType)
                            Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_137
                                .DeviceAuthMethod = "CardAuth"
                                .CardAuthSetting.CardType = "ExtraCardType_137"
                                .CardAuthSetting.CardActionSetting = "CardOnly"
                                .BiometricAuthSetting.SecurityLevel = "3"
                                newEnableCardType.CardType = "ExtraCardType_137"
                                .CardAuthSetting.EnableCardTypeList.Add(newEnableCardType)
                            Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_138
                                .DeviceAuthMethod = "CardAuth"
                                .CardAuthSetting.CardType = "ExtraCardType_138"
                                .CardAuthSetting.CardActionSetting = "CardOnly"
                                .BiometricAuthSetting.SecurityLevel = "3"
                                newEnableCardType.CardType = "ExtraCardType_138"
                                .CardAuthSetting.EnableCardTypeList.Add(newEnableCardType)
                            Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_139
                                .DeviceAuthMethod = "CardAuth"
                                .CardAuthSetting.CardType = "ExtraCardType_139"
                                .CardAuthSetting.CardActionSetting = "CardOnly"
                                .BiometricAuthSetting.SecurityLevel = "3"
                                newEnableCardType.CardType = "ExtraCardType_139"
                                .CardAuthSetting.EnableCardTypeList.Add(newEnableCardType)
                            ' After this branch, the ten LoadingOption flags reset earlier stay
                            ' False unless the AuthDataType Select Case turns some of them on;
                            ' none of those flags is named after an extra type.
                            Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_140
                                .DeviceAuthMethod = "CardAuth"
                                .CardAuthSetting.CardType = "ExtraCardType_140"
                                .CardAuthSetting.CardActionSetting = "CardOnly"
                                .BiometricAuthSetting.SecurityLevel = "3"
                                newEnableCardType.CardType = "ExtraCardType_140"
                                .CardAuthSetting.EnableCardTypeList.Add(newEnableCardType)
                            Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_141
                                .DeviceAuthMethod = "CardAuth"
                                .CardAuthSetting.CardType = "ExtraCardType_141"
                                .CardAuthSetting.CardActionSetting = "CardOnly"
                                .BiometricAuthSetting.SecurityLevel = "3"
                                newEnableCardType.CardType = "ExtraCardType_141"
                                .CardAuthSetting.EnableCardTypeList.Add(newEnableCardType)
                            Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_142
                                .DeviceAuthMethod = "CardAuth"
                                .CardAuthSetting.CardType = "ExtraCardType_142"
                                .CardAuthSetting.CardActionSetting = "CardOnly"
                                .BiometricAuthSetting.SecurityLevel = "3"
                                newEnableCardType.CardType = "ExtraCardType_142"
                                .CardAuthSetting.EnableCardTypeList.Add(newEnableCardType)
                            Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_143
                                .DeviceAuthMethod = "CardAuth"
                                .CardAuthSetting.CardType = "ExtraCardType_143"
                                .CardAuthSetting.CardActionSetting = "CardOnly"
                                .BiometricAuthSetting.SecurityLevel = "3"
                                newEnableCardType.CardType = "ExtraCardType_143"
                                .CardAuthSetting.EnableCardTypeList.Add(newEnableCardType)
                            ' Adding a new extra type such as ExtraCardType_144 takes three
                            ' places: the enum member, the FeliCa-private Case list if the dialogs
                            ' should appear, and a branch here.
                            Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_144
                                .DeviceAuthMethod = "CardAuth"
                                .CardAuthSetting.CardType = "ExtraCardType_144"
                                .CardAuthSetting.CardActionSetting = "CardOnly"
                                .BiometricAuthSetting.SecurityLevel = "3"
                                newEnableCardType.CardType = "ExtraCardType_144"
                                .CardAuthSetting.EnableCardTypeList.Add(newEnableCardType)
                            Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_145
                                .DeviceAuthMethod = "CardAuth"
                                .CardAuthSetting.CardType = "ExtraCardType_145"
                                .CardAuthSetting.CardActionSetting = "CardOnly"
                                .BiometricAuthSetting.SecurityLevel = "3"
                                newEnableCardType.CardType = "ExtraCardType_145"
                                .CardAuthSetting.EnableCardTypeList.Add(newEnableCardType)
                            Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_146
                                .DeviceAuthMethod = "CardAuth"
                                .CardAuthSetting.CardType = "ExtraCardType_146"
                                .CardAuthSetting.CardActionSetting = "CardOnly"
                                .BiometricAuthSetting.SecurityLevel = "3"
                                newEnableCardType.CardType = "ExtraCardType_146"
                                .CardAuthSetting.EnableCardTypeList.Add(newEnableCardType)
                            Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_147
                                .DeviceAuthMethod = "CardAuth"
                                .CardAuthSetting.CardType = "ExtraCardType_147"
                                .CardAuthSetting.CardActionSetting = "CardOnly"
                                .BiometricAuthSetting.SecurityLevel = "3"
                                newEnableCardType.CardType = "ExtraCardType_147"
                                .CardAuthSetting.EnableCardTypeList.Add(newEnableCardType)
                            ' The strings are plain literals, so a typo in "ExtraCardType_148"
                            ' would compile and simply be stored as written.
                            Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_148
                                .DeviceAuthMethod = "CardAuth"
                                .CardAuthSetting.CardType = "ExtraCardType_148"
                                .CardAuthSetting.CardActionSetting = "CardOnly"
                                .BiometricAuthSetting.SecurityLevel = "3"
                                newEnableCardType.CardType = "ExtraCardType_148"
                                .CardAuthSetting.EnableCardTypeList.Add(newEnableCardType)
                            Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_149
                                .DeviceAuthMethod = "CardAuth"
                                .CardAuthSetting.CardType = "ExtraCardType_149"
                                .CardAuthSetting.CardActionSetting = "CardOnly"
                                .BiometricAuthSetting.SecurityLevel = "3"
                                newEnableCardType.CardType = "ExtraCardType_149"
                                .CardAuthSetting.EnableCardTypeList.Add(newEnableCardType)
                            Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_150
                                .DeviceAuthMethod = "CardAuth"
                                .CardAuthSetting.CardType = "ExtraCardType_150"
                                .CardAuthSetting.CardActionSetting = "CardOnly"
                                .BiometricAuthSetting.SecurityLevel = "3"
                                newEnableCardType.CardType = "ExtraCardType_150"
                                .CardAuthSetting.EnableCardTypeList.Add(newEnableCardType)
                            Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_151
                                .DeviceAuthMethod = "CardAuth"
                                .CardAuthSetting.CardType = "ExtraCardType_151"
                                .CardAuthSetting.CardActionSetting = "CardOnly"
                                .BiometricAuthSetting.SecurityLevel = "3"
                                newEnableCardType.CardType = "ExtraCardType_151"
                                .CardAuthSetting.EnableCardTypeList.Add(newEnableCardType)
                            ' CardAuthSetting.CardType and newEnableCardType.CardType are kept
                            ' equal in every branch. Editing one literal without the other would
                            ' make the two disagree.
                            Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_152
                                .DeviceAuthMethod = "CardAuth"
                                .CardAuthSetting.CardType = "ExtraCardType_152"
                                .CardAuthSetting.CardActionSetting = "CardOnly"
                                .BiometricAuthSetting.SecurityLevel = "3"
                                newEnableCardType.CardType = "ExtraCardType_152"
                                .CardAuthSetting.EnableCardTypeList.Add(newEnableCardType)
                            Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_153
                                .DeviceAuthMethod = "CardAuth"
                                .CardAuthSetting.CardType = "ExtraCardType_153"
                                .CardAuthSetting.CardActionSetting = "CardOnly"
                                .BiometricAuthSetting.SecurityLevel = "3"
                                newEnableCardType.CardType = "ExtraCardType_153"
                                .CardAuthSetting.EnableCardTypeList.Add(newEnableCardType)
                            Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_154
                                .DeviceAuthMethod = "CardAuth"
                                .CardAuthSetting.CardType = "ExtraCardType_154"
                                .CardAuthSetting.CardActionSetting = "CardOnly"
                                .BiometricAuthSetting.SecurityLevel = "3"
                                newEnableCardType.CardType = "ExtraCardType_154"
                                .CardAuthSetting.EnableCardTypeList.Add(newEnableCardType)
                            Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_155
                                .DeviceAuthMethod = "CardAuth"
                                .CardAuthSetting.CardType = "ExtraCardType_155"
                                .CardAuthSetting.CardActionSetting = "CardOnly"
                                .BiometricAuthSetting.SecurityLevel = "3"
                                newEnableCardType.CardType = "ExtraCardType_155"
                                .CardAuthSetting.EnableCardTypeList.Add(newEnableCardType)
                            ' CardActionSetting is "CardOnly" in every card branch, extra types
                            ' included, so none of them offers another action.
                            Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_156
                                .DeviceAuthMethod = "CardAuth"
                                .CardAuthSetting.CardType = "ExtraCardType_156"
                                .CardAuthSetting.CardActionSetting = "CardOnly"
                                .BiometricAuthSetting.SecurityLevel = "3"
                                newEnableCardType.CardType = "ExtraCardType_156"
                                .CardAuthSetting.EnableCardTypeList.Add(newEnableCardType)
                            Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_157
                                .DeviceAuthMethod = "CardAuth"
                                .CardAuthSetting.CardType = "ExtraCardType_157"
                                .CardAuthSetting.CardActionSetting = "CardOnly"
                                .BiometricAuthSetting.SecurityLevel = "3"
                                newEnableCardType.CardType = "ExtraCardType_157"
                                .CardAuthSetting.EnableCardTypeList.Add(newEnableCardType)
                            Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_158
                                .DeviceAuthMethod = "CardAuth"
                                .CardAuthSetting.CardType = "ExtraCardType_158"
                                .CardAuthSetting.CardActionSetting = "CardOnly"
                                .BiometricAuthSetting.SecurityLevel = "3"
                                newEnableCardType.CardType = "ExtraCardType_158"
                                .CardAuthSetting.EnableCardTypeList.Add(newEnableCardType)
                            Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_159
                                .DeviceAuthMethod = "CardAuth"
                                .CardAuthSetting.CardType = "ExtraCardType_159"
                                .CardAuthSetting.CardActionSetting = "CardOnly"
                                .BiometricAuthSetting.SecurityLevel = "3"
                                newEnableCardType.CardType = "ExtraCardType_159"
                                .CardAuthSetting.EnableCardTypeList.Add(newEnableCardType)
                            ' Select Case compares the value against each Case in order and runs
                            ' the first match. For distinct enum values, the order of these
                            ' branches does not change which one runs.
                            Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_160
                                .DeviceAuthMethod = "CardAuth"
                                .CardAuthSetting.CardType = "ExtraCardType_160"
                                .CardAuthSetting.CardActionSetting = "CardOnly"
                                .BiometricAuthSetting.SecurityLevel = "3"
                                newEnableCardType.CardType = "ExtraCardType_160"
                                .CardAuthSetting.EnableCardTypeList.Add(newEnableCardType)
                            Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_161
                                .DeviceAuthMethod = "CardAuth"
                                .CardAuthSetting.CardType = "ExtraCardType_161"
                                .CardAuthSetting.CardActionSetting = "CardOnly"
                                .BiometricAuthSetting.SecurityLevel = "3"
                                newEnableCardType.CardType = "ExtraCardType_161"
                                .CardAuthSetting.EnableCardTypeList.Add(newEnableCardType)
                            Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_162
                                .DeviceAuthMethod = "CardAuth"
                                .CardAuthSetting.CardType = "ExtraCardType_162"
                                .CardAuthSetting.CardActionSetting = "CardOnly"
                                .BiometricAuthSetting.SecurityLevel = "3"
                                newEnableCardType.CardType = "ExtraCardType_162"
                                .CardAuthSetting.EnableCardTypeList.Add(newEnableCardType)
                            Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_163
                                .DeviceAuthMethod = "CardAuth"
                                .CardAuthSetting.CardType = "ExtraCardType_163"
                                .CardAuthSetting.CardActionSetting = "CardOnly"
                                .BiometricAuthSetting.SecurityLevel = "3"
                                newEnableCardType.CardType = "ExtraCardType_163"
                                .CardAuthSetting.EnableCardTypeList.Add(newEnableCardType)
                            ' The leading dot here means AuthDeviceSetting, from the enclosing
                            ' With on PermanentSetting.AuthDeviceSetting.
                            Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_164
                                .DeviceAuthMethod = "CardAuth"
                                .CardAuthSetting.CardType = "ExtraCardType_164"
                                .CardAuthSetting.CardActionSetting = "CardOnly"
                                .BiometricAuthSetting.SecurityLevel = "3"
                                newEnableCardType.CardType = "ExtraCardType_164"
                                .CardAuthSetting.EnableCardTypeList.Add(newEnableCardType)
                            Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_165
                                .DeviceAuthMethod = "CardAuth"
                                .CardAuthSetting.CardType = "ExtraCardType_165"
                                .CardAuthSetting.CardActionSetting = "CardOnly"
                                .BiometricAuthSetting.SecurityLevel = "3"
                                newEnableCardType.CardType = "ExtraCardType_165"
                                .CardAuthSetting.EnableCardTypeList.Add(newEnableCardType)
                            Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_166
                                .DeviceAuthMethod = "CardAuth"
                                .CardAuthSetting.CardType = "ExtraCardType_166"
                                .CardAuthSetting.CardActionSetting = "CardOnly"
                                .BiometricAuthSetting.SecurityLevel = "3"
                                newEnableCardType.CardType = "ExtraCardType_166"
                                .CardAuthSetting.EnableCardTypeList.Add(newEnableCardType)
                            Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_167
                                .DeviceAuthMethod = "CardAuth"
                                .CardAuthSetting.CardType = "ExtraCardType_167"
                                .CardAuthSetting.CardActionSetting = "CardOnly"
                                .BiometricAuthSetting.SecurityLevel = "3"
                                newEnableCardType.CardType = "ExtraCardType_167"
                                .CardAuthSetting.EnableCardTypeList.Add(newEnableCardType)
                            ' newEnableCardType is a Permanent.Parameter.CEnableCardType, not the
                            ' DetailInfo.Parameter.CEnableCardType whose Boolean flags were reset
                            ' earlier. Adding it here does not switch any of those flags.
                            Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_168
                                .DeviceAuthMethod = "CardAuth"
                                .CardAuthSetting.CardType = "ExtraCardType_168"
                                .CardAuthSetting.CardActionSetting = "CardOnly"
                                .BiometricAuthSetting.SecurityLevel = "3"
                                newEnableCardType.CardType = "ExtraCardType_168"
                                .CardAuthSetting.EnableCardTypeList.Add(newEnableCardType)
                            Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_169
                                .DeviceAuthMethod = "CardAuth"
                                .CardAuthSetting.CardType = "ExtraCardType_169"
                                .CardAuthSetting.CardActionSetting = "CardOnly"
                                .BiometricAuthSetting.SecurityLevel = "3"
                                newEnableCardType.CardType = "ExtraCardType_169"
                                .CardAuthSetting.EnableCardTypeList.Add(newEnableCardType)
                            Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_170
                                .DeviceAuthMethod = "CardAuth"
                                .CardAuthSetting.CardType = "ExtraCardType_170"
                                .CardAuthSetting.CardActionSetting = "CardOnly"
                                .BiometricAuthSetting.SecurityLevel = "3"
                                newEnableCardType.CardType = "ExtraCardType_170"
                                .CardAuthSetting.EnableCardTypeList.Add(newEnableCardType)
                            Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_171
                                .DeviceAuthMethod = "CardAuth"
                                .CardAuthSetting.CardType = "ExtraCardType_171"
                                .CardAuthSetting.CardActionSetting = "CardOnly"
                                .BiometricAuthSetting.SecurityLevel = "3"
                                newEnableCardType.CardType = "ExtraCardType_171"
                                .CardAuthSetting.EnableCardTypeList.Add(newEnableCardType)
                            ' The twelve LoadingOption card flags do not include extra types, so
                            ' ExtraCardType_172 shows up only in CardType and EnableCardTypeList.
                            Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_172
                                .DeviceAuthMethod = "CardAuth"
                                .CardAuthSetting.CardType = "ExtraCardType_172"
                                .CardAuthSetting.CardActionSetting = "CardOnly"
                                .BiometricAuthSetting.SecurityLevel = "3"
                                newEnableCardType.CardType = "ExtraCardType_172"
                                .CardAuthSetting.EnableCardTypeList.Add(newEnableCardType)
                            Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_173
                                .DeviceAuthMethod = "CardAuth"
                                .CardAuthSetting.CardType = "ExtraCardType_173"
                                .CardAuthSetting.CardActionSetting = "CardOnly"
                                .BiometricAuthSetting.SecurityLevel = "3"
                                newEnableCardType.CardType = "ExtraCardType_173"
                                .CardAuthSetting.EnableCardTypeList.Add(newEnableCardType)
                            Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_174
                                .DeviceAuthMethod = "CardAuth"
                                .CardAuthSetting.CardType = "ExtraCardType_174"
                                .CardAuthSetting.CardActionSetting = "CardOnly"
                                .BiometricAuthSetting.SecurityLevel = "3"
                                newEnableCardType.CardType = "ExtraCardType_174"
                                .CardAuthSetting.EnableCardTypeList.Add(newEnableCardType)
                            Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_175
                                .DeviceAuthMethod = "CardAuth"
                                .CardAuthSetting.CardType = "ExtraCardType_175"
                                .CardAuthSetting.CardActionSetting = "CardOnly"
                                .BiometricAuthSetting.SecurityLevel = "3"
                                newEnableCardType.CardType = "ExtraCardType_175"
                                .CardAuthSetting.EnableCardTypeList.Add(newEnableCardType)
                            ' Identity fields copied from the management info are the same
                            ' whichever extra type is chosen. Only the authentication fields
                            ' differ between ExtraCardType_176 and its neighbours.
                            Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_176
                                .DeviceAuthMethod = "CardAuth"
                                .CardAuthSetting.CardType = "ExtraCardType_176"
                                .CardAuthSetting.CardActionSetting = "CardOnly"
                                .BiometricAuthSetting.SecurityLevel = "3"
                                newEnableCardType.CardType = "ExtraCardType_176"
                                .CardAuthSetting.EnableCardTypeList.Add(newEnableCardType)
                            Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_177
                                .DeviceAuthMethod = "CardAuth"
                                .CardAuthSetting.CardType = "ExtraCardType_177"
                                .CardAuthSetting.CardActionSetting = "CardOnly"
                                .BiometricAuthSetting.SecurityLevel = "3"
                                newEnableCardType.CardType = "ExtraCardType_177"
                                .CardAuthSetting.EnableCardTypeList.Add(newEnableCardType)
                            Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_178
                                .DeviceAuthMethod = "CardAuth"
                                .CardAuthSetting.CardType = "ExtraCardType_178"
                                .CardAuthSetting.CardActionSetting = "CardOnly"
                                .BiometricAuthSetting.SecurityLevel = "3"
                                newEnableCardType.CardType = "ExtraCardType_178"
                                .CardAuthSetting.EnableCardTypeList.Add(newEnableCardType)
                            Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_179
                                .DeviceAuthMethod = "CardAuth"
                                .CardAuthSetting.CardType = "ExtraCardType_179"
                                .CardAuthSetting.CardActionSetting = "CardOnly"
                                .BiometricAuthSetting.SecurityLevel = "3"
                                newEnableCardType.CardType = "ExtraCardType_179"
                                .CardAuthSetting.EnableCardTypeList.Add(newEnableCardType)
                            ' Removing one of these branches would leave that value unmatched,
                            ' since this Select Case has no Case Else. DeviceAuthMethod and
                            ' CardType would then keep their constructor values.
                            Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_180
                                .DeviceAuthMethod = "CardAuth"
                                .CardAuthSetting.CardType = "ExtraCardType_180"
                                .CardAuthSetting.CardActionSetting = "CardOnly"
                                .BiometricAuthSetting.SecurityLevel = "3"
                                newEnableCardType.CardType = "ExtraCardType_180"
                                .CardAuthSetting.EnableCardTypeList.Add(newEnableCardType)
                            Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_181
                                .DeviceAuthMethod = "CardAuth"
                                .CardAuthSetting.CardType = "ExtraCardType_181"
                                .CardAuthSetting.CardActionSetting = "CardOnly"
                                .BiometricAuthSetting.SecurityLevel = "3"
                                newEnableCardType.CardType = "ExtraCardType_181"
                                .CardAuthSetting.EnableCardTypeList.Add(newEnableCardType)
                            Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_182
                                .DeviceAuthMethod = "CardAuth"
                                .CardAuthSetting.CardType = "ExtraCardType_182"
                                .CardAuthSetting.CardActionSetting = "CardOnly"
                                .BiometricAuthSetting.SecurityLevel = "3"
                                newEnableCardType.CardType = "ExtraCardType_182"
                                .CardAuthSetting.EnableCardTypeList.Add(newEnableCardType)
                            Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_183
                                .DeviceAuthMethod = "CardAuth"
                                .CardAuthSetting.CardType = "ExtraCardType_183"
                                .CardAuthSetting.CardActionSetting = "CardOnly"
                                .BiometricAuthSetting.SecurityLevel = "3"
                                newEnableCardType.CardType = "ExtraCardType_183"
                                .CardAuthSetting.EnableCardTypeList.Add(newEnableCardType)
                            ' CardTypeExtraCardType_184 stores "ExtraCardType_184". The numeric
                            ' suffix is kept exactly, with no padding or change.
                            Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_184
                                .DeviceAuthMethod = "CardAuth"
                                .CardAuthSetting.CardType = "ExtraCardType_184"
                                .CardAuthSetting.CardActionSetting = "CardOnly"
                                .BiometricAuthSetting.SecurityLevel = "3"
                                newEnableCardType.CardType = "ExtraCardType_184"
                                .CardAuthSetting.EnableCardTypeList.Add(newEnableCardType)
                            Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_185
                                .DeviceAuthMethod = "CardAuth"
                                .CardAuthSetting.CardType = "ExtraCardType_185"
                                .CardAuthSetting.CardActionSetting = "CardOnly"
                                .BiometricAuthSetting.SecurityLevel = "3"
                                newEnableCardType.CardType = "ExtraCardType_185"
                                .CardAuthSetting.EnableCardTypeList.Add(newEnableCardType)
                            Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_186
                                .DeviceAuthMethod = "CardAuth"
                                .CardAuthSetting.CardType = "ExtraCardType_186"
                                .CardAuthSetting.CardActionSetting = "CardOnly"
                                .BiometricAuthSetting.SecurityLevel = "3"
                                newEnableCardType.CardType = "ExtraCardType_186"
                                .CardAuthSetting.EnableCardTypeList.Add(newEnableCardType)
                            Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_187
                                .DeviceAuthMethod = "CardAuth"
                                .CardAuthSetting.CardType = "ExtraCardType_187"
                                .CardAuthSetting.CardActionSetting = "CardOnly"
                                .BiometricAuthSetting.SecurityLevel = "3"
                                newEnableCardType.CardType = "ExtraCardType_187"
                                .CardAuthSetting.EnableCardTypeList.Add(newEnableCardType)
                            ' The card choice does not affect the network fax settings.
                            ' IsSupportSipAdapter for ExtraCardType_188 depends only on the fax
                            ' selection.
                            Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_188
                                .DeviceAuthMethod = "CardAuth"
                                .CardAuthSetting.CardType = "ExtraCardType_188"
                                .CardAuthSetting.CardActionSetting = "CardOnly"
                                .BiometricAuthSetting.SecurityLevel = "3"
                                newEnableCardType.CardType = "ExtraCardType_188"
                                .CardAuthSetting.EnableCardTypeList.Add(newEnableCardType)
                            Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_189
                                .DeviceAuthMethod = "CardAuth"
                                .CardAuthSetting.CardType = "ExtraCardType_189"
                                .CardAuthSetting.CardActionSetting = "CardOnly"
                                .BiometricAuthSetting.SecurityLevel = "3"
                                newEnableCardType.CardType = "ExtraCardType_189"
                                .CardAuthSetting.EnableCardTypeList.Add(newEnableCardType)
                            Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_190
                                .DeviceAuthMethod = "CardAuth"
                                .CardAuthSetting.CardType = "ExtraCardType_190"
                                .CardAuthSetting.CardActionSetting = "CardOnly"
                                .BiometricAuthSetting.SecurityLevel = "3"
                                newEnableCardType.CardType = "ExtraCardType_190"
                                .CardAuthSetting.EnableCardTypeList.Add(newEnableCardType)
                            Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_191
                                .DeviceAuthMethod = "CardAuth"
                                .CardAuthSetting.CardType = "ExtraCardType_191"
                                .CardAuthSetting.CardActionSetting = "CardOnly"
                                .BiometricAuthSetting.SecurityLevel = "3"
                                newEnableCardType.CardType = "ExtraCardType_191"
                                .CardAuthSetting.EnableCardTypeList.Add(newEnableCardType)
                            ' DeviceAuthMethod "CardAuth" is the same for every card branch, so
                            ' only CardType tells ExtraCardType_192 apart.
                            Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_192
                                .DeviceAuthMethod = "CardAuth"
                                .CardAuthSetting.CardType = "ExtraCardType_192"
                                .CardAuthSetting.CardActionSetting = "CardOnly"
                                .BiometricAuthSetting.SecurityLevel = "3"
                                newEnableCardType.CardType = "ExtraCardType_192"
                                .CardAuthSetting.EnableCardTypeList.Add(newEnableCardType)
                            Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_193
                                .DeviceAuthMethod = "CardAuth"
                                .CardAuthSetting.CardType = "ExtraCardType_193"
                                .CardAuthSetting.CardActionSetting = "CardOnly"
                                .BiometricAuthSetting.SecurityLevel = "3"
                                newEnableCardType.CardType = "ExtraCardType_193"
                                .CardAuthSetting.EnableCardTypeList.Add(newEnableCardType)
                            Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_194
                                .DeviceAuthMethod = "CardAuth"
                                .CardAuthSetting.CardType = "ExtraCardType_194"
                                .CardAuthSetting.CardActionSetting = "CardOnly"
                                .BiometricAuthSetting.SecurityLevel = "3"
                                newEnableCardType.CardType = "ExtraCardType_194"
                                .CardAuthSetting.EnableCardTypeList.Add(newEnableCardType)
                            Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_195
                                .DeviceAuthMethod = "CardAuth"
                                .CardAuthSetting.CardType = "ExtraCardType_195"
                                .CardAuthSetting.CardActionSetting = "CardOnly"
                                .BiometricAuthSetting.SecurityLevel = "3"
                                newEnableCardType.CardType = "ExtraCardType_195"
                                .CardAuthSetting.EnableCardTypeList.Add(newEnableCardType)
                            ' For ExtraCardType_196 the Mifare locals keep their defaults of "",
                            ' "", "1" and "0", and none of them reaches the device.
                            Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_196
                                .DeviceAuthMethod = "CardAuth"
                                .CardAuthSetting.CardType = "ExtraCardType_196"
                                .CardAuthSetting.CardActionSetting = "CardOnly"
                                .BiometricAuthSetting.SecurityLevel = "3"
                                newEnableCardType.CardType = "ExtraCardType_196"
                                .CardAuthSetting.EnableCardTypeList.Add(newEnableCardType)
                            Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_197
                                .DeviceAuthMethod = "CardAuth"
                                .CardAuthSetting.CardType = "ExtraCardType_197"
                                .CardAuthSetting.CardActionSetting = "CardOnly"
                                .BiometricAuthSetting.SecurityLevel = "3"
                                newEnableCardType.CardType = "ExtraCardType_197"
                                .CardAuthSetting.EnableCardTypeList.Add(newEnableCardType)
                            Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_198
                                .DeviceAuthMethod = "CardAuth"
                                .CardAuthSetting.CardType = "ExtraCardType_198"
                                .CardAuthSetting.CardActionSetting = "CardOnly"
                                .BiometricAuthSetting.SecurityLevel = "3"
                                newEnableCardType.CardType = "ExtraCardType_198"
                                .CardAuthSetting.EnableCardTypeList.Add(newEnableCardType)
                            Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_199
                                .DeviceAuthMethod = "CardAuth"
                                .CardAuthSetting.CardType = "ExtraCardType_199"
                                .CardAuthSetting.CardActionSetting = "CardOnly"
                                .BiometricAuthSetting.SecurityLevel = "3"
                                newEnableCardType.CardType = "ExtraCardType_199"
                                .CardAuthSetting.EnableCardTypeList.Add(newEnableCardType)
                            ' Trace for ExtraCardType_200: the file dialog opens, the user picks a
                            ' file, the key form returns OK and ConfigFile is kept in a local;
                            ' this branch then stores only "ExtraCardType_200" and the fixed card
                            ' values.
                            Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_200
                                .DeviceAuthMethod = "CardAuth"
                                .CardAuthSetting.CardType = "ExtraCardType_200"
                                .CardAuthSetting.CardActionSetting = "CardOnly"
                                .BiometricAuthSetting.SecurityLevel = "3"
                                newEnableCardType.CardType = "ExtraCardType_200"
                                .CardAuthSetting.EnableCardTypeList.Add(newEnableCardType)
                            Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_201
                                .DeviceAuthMethod = "CardAuth"
                                .CardAuthSetting.CardType = "ExtraCardType_201"
                                .CardAuthSetting.CardActionSetting = "CardOnly"
                                .BiometricAuthSetting.SecurityLevel = "3"
                                newEnableCardType.CardType = "ExtraCardType_201"
                                .CardAuthSetting.EnableCardTypeList.Add(newEnableCardType)
                            Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_202
                                .DeviceAuthMethod = "CardAuth"
                                .CardAuthSetting.CardType = "ExtraCardType_202"
                                .CardAuthSetting.CardActionSetting = "CardOnly"
                                .BiometricAuthSetting.SecurityLevel = "3"
                                newEnableCardType.CardType = "ExtraCardType_202"
                                .CardAuthSetting.EnableCardTypeList.Add(newEnableCardType)
                            Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_203
                                .DeviceAuthMethod = "CardAuth"
                                .CardAuthSetting.CardType = "ExtraCardType_203"
                                .CardAuthSetting.CardActionSetting = "CardOnly"
                                .BiometricAuthSetting.SecurityLevel = "3"
                                newEnableCardType.CardType = "ExtraCardType_203"
                                .CardAuthSetting.EnableCardTypeList.Add(newEnableCardType)
                            Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_204
                                .DeviceAuthMethod = "CardAuth"
                                .CardAuthSetting.CardType = "ExtraCardType_204"
                                .CardAuthSetting.CardActionSetting = "CardOnly"
                                .BiometricAuthSetting.SecurityLevel = "3"
                                newEnableCardType.CardType = "ExtraCardType_204"
                                .CardAuthSetting.EnableCardTypeList.Add(newEnableCardType)
                            Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_205
                                .DeviceAuthMethod = "CardAuth"
                                .CardAuthSetting.CardType = "ExtraCardType_205"
                                .CardAuthSetting.CardActionSetting = "CardOnly"
                                .BiometricAuthSetting.SecurityLevel = "3"
                                newEnableCardType.CardType = "ExtraCardType_205"
                                .CardAuthSetting.EnableCardTypeList.Add(newEnableCardType)
                            Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_206
                                .DeviceAuthMethod = "CardAuth"
                                .CardAuthSetting.CardType = "ExtraCardType_206"
                                .CardAuthSetting.CardActionSetting = "CardOnly"
                                .BiometricAuthSetting.SecurityLevel = "3"
                                newEnableCardType.CardType = "ExtraCardType_206"
                                .CardAuthSetting.EnableCardTypeList.Add(newEnableCardType)
                            Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_207
                                .DeviceAuthMethod = "CardAuth"
                                .CardAuthSetting.CardType = "ExtraCardType_207"
                                .CardAuthSetting.CardActionSetting = "CardOnly"
                                .BiometricAuthSetting.SecurityLevel = "3"
                                newEnableCardType.CardType = "ExtraCardType_207"
                                .CardAuthSetting.EnableCardTypeList.Add(newEnableCardType)
                            ' LoadableDriverData keeps its constructor value here, unlike the
                            ' HidIClass and Ssfc branches, which write "Exist", and FelicaPrivate,
                            ' which writes the chosen config.
                            Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_208
                                .DeviceAuthMethod = "CardAuth"
                                .CardAuthSetting.CardType = "ExtraCardType_208"
                                .CardAuthSetting.CardActionSetting = "CardOnly"
                                .BiometricAuthSetting.SecurityLevel = "3"
                                newEnableCardType.CardType = "ExtraCardType_208"
                                .CardAuthSetting.EnableCardTypeList.Add(newEnableCardType)
                            Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_209
                                .DeviceAuthMethod = "CardAuth"
                                .CardAuthSetting.CardType = "ExtraCardType_209"
                                .CardAuthSetting.CardActionSetting = "CardOnly"
                                .BiometricAuthSetting.SecurityLevel = "3"
                                newEnableCardType.CardType = "ExtraCardType_209"
                                .CardAuthSetting.EnableCardTypeList.Add(newEnableCardType)
                            Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_210
                                .DeviceAuthMethod = "CardAuth"
                                .CardAuthSetting.CardType = "ExtraCardType_210"
                                .CardAuthSetting.CardActionSetting = "CardOnly"
                                .BiometricAuthSetting.SecurityLevel = "3"
                                newEnableCardType.CardType = "ExtraCardType_210"
                                .CardAuthSetting.EnableCardTypeList.Add(newEnableCardType)
                            Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_211
                                .DeviceAuthMethod = "CardAuth"
                                .CardAuthSetting.CardType = "ExtraCardType_211"
                                .CardAuthSetting.CardActionSetting = "CardOnly"
                                .BiometricAuthSetting.SecurityLevel = "3"
                                newEnableCardType.CardType = "ExtraCardType_211"
                                .CardAuthSetting.EnableCardTypeList.Add(newEnableCardType)
                            ' IsAlarmSound and BioActionSetting are written only in the biometric
                            ' branches. Card branches such as ExtraCardType_212 touch only
                            ' SecurityLevel on BiometricAuthSetting.
                            Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_212
                                .DeviceAuthMethod = "CardAuth"
                                .CardAuthSetting.CardType = "ExtraCardType_212"
                                .CardAuthSetting.CardActionSetting = "CardOnly"
                                .BiometricAuthSetting.SecurityLevel = "3"
                                newEnableCardType.CardType = "ExtraCardType_212"
                                .CardAuthSetting.EnableCardTypeList.Add(newEnableCardType)
                            Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_213
                                .DeviceAuthMethod = "CardAuth"
                                .CardAuthSetting.CardType = "ExtraCardType_213"
                                .CardAuthSetting.CardActionSetting = "CardOnly"
                                .BiometricAuthSetting.SecurityLevel = "3"
                                newEnableCardType.CardType = "ExtraCardType_213"
                                .CardAuthSetting.EnableCardTypeList.Add(newEnableCardType)
                            Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_214
                                .DeviceAuthMethod = "CardAuth"
                                .CardAuthSetting.CardType = "ExtraCardType_214"
                                .CardAuthSetting.CardActionSetting = "CardOnly"
                                .BiometricAuthSetting.SecurityLevel = "3"
                                newEnableCardType.CardType = "ExtraCardType_214"
                                .CardAuthSetting.EnableCardTypeList.Add(newEnableCardType)
                            Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_215
                                .DeviceAuthMethod = "CardAuth"
                                .CardAuthSetting.CardType = "ExtraCardType_215"
                                .CardAuthSetting.CardActionSetting = "CardOnly"
                                .BiometricAuthSetting.SecurityLevel = "3"
                                newEnableCardType.CardType = "ExtraCardType_215"
                                .CardAuthSetting.EnableCardTypeList.Add(newEnableCardType)
                            ' The extra types cover ExtraCardType_100 to _255, 156 values, each
                            ' with its own branch here and each listed in the FeliCa-private
                            ' dialog Case.
                            Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_216
                                .DeviceAuthMethod = "CardAuth"
                                .CardAuthSetting.CardType = "ExtraCardType_216"
                                .CardAuthSetting.CardActionSetting = "CardOnly"
                                .BiometricAuthSetting.SecurityLevel = "3"
                                newEnableCardType.CardType = "ExtraCardType_216"
                                .CardAuthSetting.EnableCardTypeList.Add(newEnableCardType)
                            Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_217
                                .DeviceAuthMethod = "CardAuth"
                                .CardAuthSetting.CardType = "ExtraCardType_217"
                                .CardAuthSetting.CardActionSetting = "CardOnly"
                                .BiometricAuthSetting.SecurityLevel = "3"
                                newEnableCardType.CardType = "ExtraCardType_217"
                                .CardAuthSetting.EnableCardTypeList.Add(newEnableCardType)
                            Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_218
                                .DeviceAuthMethod = "CardAuth"
                                .CardAuthSetting.CardType = "ExtraCardType_218"
                                .CardAuthSetting.CardActionSetting = "CardOnly"
                                .BiometricAuthSetting.SecurityLevel = "3"
                                newEnableCardType.CardType = "ExtraCardType_218"
                                .CardAuthSetting.EnableCardTypeList.Add(newEnableCardType)
                            Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_219
                                .DeviceAuthMethod = "CardAuth"
                                .CardAuthSetting.CardType = "ExtraCardType_219"
                                .CardAuthSetting.CardActionSetting = "CardOnly"
                                .BiometricAuthSetting.SecurityLevel = "3"
                                newEnableCardType.CardType = "ExtraCardType_219"
                                .CardAuthSetting.EnableCardTypeList.Add(newEnableCardType)
                            ' Unlike plain CardAuth, each extra type, for example
                            ' ExtraCardType_220, adds a list entry naming its card type.
                            Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_220
                                .DeviceAuthMethod = "CardAuth"
                                .CardAuthSetting.CardType = "ExtraCardType_220"
                                .CardAuthSetting.CardActionSetting = "CardOnly"
                                .BiometricAuthSetting.SecurityLevel = "3"
                                newEnableCardType.CardType = "ExtraCardType_220"
                                .CardAuthSetting.EnableCardTypeList.Add(newEnableCardType)
                            Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_221
                                .DeviceAuthMethod = "CardAuth"
                                .CardAuthSetting.CardType = "ExtraCardType_221"
                                .CardAuthSetting.CardActionSetting = "CardOnly"
                                .BiometricAuthSetting.SecurityLevel = "3"
                                newEnableCardType.CardType = "ExtraCardType_221"
                                .CardAuthSetting.EnableCardTypeList.Add(newEnableCardType)
                            Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_222
                                .DeviceAuthMethod = "CardAuth"
                                .CardAuthSetting.CardType = "ExtraCardType_222"
                                .CardAuthSetting.CardActionSetting = "CardOnly"
                                .BiometricAuthSetting.SecurityLevel = "3"
                                newEnableCardType.CardType = "ExtraCardType_222"
                                .CardAuthSetting.EnableCardTypeList.Add(newEnableCardType)
                            Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_223
                                .DeviceAuthMethod = "CardAuth"
                                .CardAuthSetting.CardType = "ExtraCardType_223"
                                .CardAuthSetting.CardActionSetting = "CardOnly"
                                .BiometricAuthSetting.SecurityLevel = "3"
                                newEnableCardType.CardType = "ExtraCardType_223"
                                .CardAuthSetting.EnableCardTypeList.Add(newEnableCardType)
                            ' Extra types get no follow-up form of their own. The only dialogs
                            ' they trigger are the shared FeliCa-private file and key forms.
                            Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_224
                                .DeviceAuthMethod = "CardAuth"
                                .CardAuthSetting.CardType = "ExtraCardType_224"
                                .CardAuthSetting.CardActionSetting = "CardOnly"
                                .BiometricAuthSetting.SecurityLevel = "3"
                                newEnableCardType.CardType = "ExtraCardType_224"
                                .CardAuthSetting.EnableCardTypeList.Add(newEnableCardType)
                            Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_225
                                .DeviceAuthMethod = "CardAuth"
                                .CardAuthSetting.CardType = "ExtraCardType_225"
                                .CardAuthSetting.CardActionSetting = "CardOnly"
                                .BiometricAuthSetting.SecurityLevel = "3"
                                newEnableCardType.CardType = "ExtraCardType_225"
                                .CardAuthSetting.EnableCardTypeList.Add(newEnableCardType)
                            Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_226
                                .DeviceAuthMethod = "CardAuth"
                                .CardAuthSetting.CardType = "ExtraCardType_226"
                                .CardAuthSetting.CardActionSetting = "CardOnly"
                                .BiometricAuthSetting.SecurityLevel = "3"
                                newEnableCardType.CardType = "ExtraCardType_226"
                                .CardAuthSetting.EnableCardTypeList.Add(newEnableCardType)
                            Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_227
                                .DeviceAuthMethod = "CardAuth"
                                .CardAuthSetting.CardType = "ExtraCardType_227"
                                .CardAuthSetting.CardActionSetting = "CardOnly"
                                .BiometricAuthSetting.SecurityLevel = "3"
                                newEnableCardType.CardType = "ExtraCardType_227"
                                .CardAuthSetting.EnableCardTypeList.Add(newEnableCardType)
                            ' To find the branch for a stored value such as "ExtraCardType_228",
                            ' look for the matching enum member with CardType prefixed.
                            Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_228
                                .DeviceAuthMethod = "CardAuth"
                                .CardAuthSetting.CardType = "ExtraCardType_228"
                                .CardAuthSetting.CardActionSetting = "CardOnly"
                                .BiometricAuthSetting.SecurityLevel = "3"
                                newEnableCardType.CardType = "ExtraCardType_228"
                                .CardAuthSetting.EnableCardTypeList.Add(newEnableCardType)
                            Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_229
                                .DeviceAuthMethod = "CardAuth"
                                .CardAuthSetting.CardType = "ExtraCardType_229"
                                .CardAuthSetting.CardActionSetting = "CardOnly"
                                .BiometricAuthSetting.SecurityLevel = "3"
                                newEnableCardType.CardType = "ExtraCardType_229"
                                .CardAuthSetting.EnableCardTypeList.Add(newEnableCardType)
                            Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_230
                                .DeviceAuthMethod = "CardAuth"
                                .CardAuthSetting.CardType = "ExtraCardType_230"
                                .CardAuthSetting.CardActionSetting = "CardOnly"
                                .BiometricAuthSetting.SecurityLevel = "3"
                                newEnableCardType.CardType = "ExtraCardType_230"
                                .CardAuthSetting.EnableCardTypeList.Add(newEnableCardType)
                            Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_231
                                .DeviceAuthMethod = "CardAuth"
                                .CardAuthSetting.CardType = "ExtraCardType_231"
                                .CardAuthSetting.CardActionSetting = "CardOnly"
                                .BiometricAuthSetting.SecurityLevel = "3"
                                newEnableCardType.CardType = "ExtraCardType_231"
                                .CardAuthSetting.EnableCardTypeList.Add(newEnableCardType)
                            ' AuthDataType, which the Select Case after this one tests, is not
                            ' assigned anywhere in this method.
                            Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_232
                                .DeviceAuthMethod = "CardAuth"
                                .CardAuthSetting.CardType = "ExtraCardType_232"
                                .CardAuthSetting.CardActionSetting = "CardOnly"
                                .BiometricAuthSetting.SecurityLevel = "3"
                                newEnableCardType.CardType = "ExtraCardType_232"
                                .CardAuthSetting.EnableCardTypeList.Add(newEnableCardType)
                            Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_233
                                .DeviceAuthMethod = "CardAuth"
                                .CardAuthSetting.CardType = "ExtraCardType_233"
                                .CardAuthSetting.CardActionSetting = "CardOnly"
                                .BiometricAuthSetting.SecurityLevel = "3"
                                newEnableCardType.CardType = "ExtraCardType_233"
                                .CardAuthSetting.EnableCardTypeList.Add(newEnableCardType)
                            Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_234
                                .DeviceAuthMethod = "CardAuth"
                                .CardAuthSetting.CardType = "ExtraCardType_234"
                                .CardAuthSetting.CardActionSetting = "CardOnly"
                                .BiometricAuthSetting.SecurityLevel = "3"
                                newEnableCardType.CardType = "ExtraCardType_234"
                                .CardAuthSetting.EnableCardTypeList.Add(newEnableCardType)
                            Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_235
                                .DeviceAuthMethod = "CardAuth"
                                .CardAuthSetting.CardType = "ExtraCardType_235"
                                .CardAuthSetting.CardActionSetting = "CardOnly"
                                .BiometricAuthSetting.SecurityLevel = "3"
                                newEnableCardType.CardType = "ExtraCardType_235"
                                .CardAuthSetting.EnableCardTypeList.Add(newEnableCardType)
                            ' LoadableDevice and CardAuthenticationDevice stay "Off" for
                            ' ExtraCardType_236 unless AuthDataType matches one of the cases
                            ' below.
                            Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_236
                                .DeviceAuthMethod = "CardAuth"
                                .CardAuthSetting.CardType = "ExtraCardType_236"
                                .CardAuthSetting.CardActionSetting = "CardOnly"
                                .BiometricAuthSetting.SecurityLevel = "3"
                                newEnableCardType.CardType = "ExtraCardType_236"
                                .CardAuthSetting.EnableCardTypeList.Add(newEnableCardType)
                            Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_237
                                .DeviceAuthMethod = "CardAuth"
                                .CardAuthSetting.CardType = "ExtraCardType_237"
                                .CardAuthSetting.CardActionSetting = "CardOnly"
                                .BiometricAuthSetting.SecurityLevel = "3"
                                newEnableCardType.CardType = "ExtraCardType_237"
                                .CardAuthSetting.EnableCardTypeList.Add(newEnableCardType)
                            Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_238
                                .DeviceAuthMethod = "CardAuth"
                                .CardAuthSetting.CardType = "ExtraCardType_238"
                                .CardAuthSetting.CardActionSetting = "CardOnly"
                                .BiometricAuthSetting.SecurityLevel = "3"
                                newEnableCardType.CardType = "ExtraCardType_238"
                                .CardAuthSetting.EnableCardTypeList.Add(newEnableCardType)
                            Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_239
                                .DeviceAuthMethod = "CardAuth"
                                .CardAuthSetting.CardType = "ExtraCardType_239"
                                .CardAuthSetting.CardActionSetting = "CardOnly"
                                .BiometricAuthSetting.SecurityLevel = "3"
                                newEnableCardType.CardType = "ExtraCardType_239"
                                .CardAuthSetting.EnableCardTypeList.Add(newEnableCardType)
                            ' BiometricAuthSetting.BiometricAuthDeviceType is not written in card
                            ' branches, so the Biometric case below has no "Au101" or "Au102" to
                            ' copy for ExtraCardType_240.
                            Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_240
                                .DeviceAuthMethod = "CardAuth"
                                .CardAuthSetting.CardType = "ExtraCardType_240"
                                .CardAuthSetting.CardActionSetting = "CardOnly"
                                .BiometricAuthSetting.SecurityLevel = "3"
                                newEnableCardType.CardType = "ExtraCardType_240"
                                .CardAuthSetting.EnableCardTypeList.Add(newEnableCardType)
                            Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_241
                                .DeviceAuthMethod = "CardAuth"
                                .CardAuthSetting.CardType = "ExtraCardType_241"
                                .CardAuthSetting.CardActionSetting = "CardOnly"
                                .BiometricAuthSetting.SecurityLevel = "3"
                                newEnableCardType.CardType = "ExtraCardType_241"
                                .CardAuthSetting.EnableCardTypeList.Add(newEnableCardType)
                            Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_242
                                .DeviceAuthMethod = "CardAuth"
                                .CardAuthSetting.CardType = "ExtraCardType_242"
                                .CardAuthSetting.CardActionSetting = "CardOnly"
                                .BiometricAuthSetting.SecurityLevel = "3"
                                newEnableCardType.CardType = "ExtraCardType_242"
                                .CardAuthSetting.EnableCardTypeList.Add(newEnableCardType)
                            Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_243
                                .DeviceAuthMethod = "CardAuth"
                                .CardAuthSetting.CardType = "ExtraCardType_243"
                                .CardAuthSetting.CardActionSetting = "CardOnly"
                                .BiometricAuthSetting.SecurityLevel = "3"
                                newEnableCardType.CardType = "ExtraCardType_243"
                                .CardAuthSetting.EnableCardTypeList.Add(newEnableCardType)
                            ' Trace for ExtraCardType_244: TrackType "OnWithUserAuthentication",
                            ' AuthType "Device", DeviceAuthMethod "CardAuth" and CardType
                            ' "ExtraCardType_244".
                            Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_244
                                .DeviceAuthMethod = "CardAuth"
                                .CardAuthSetting.CardType = "ExtraCardType_244"
                                .CardAuthSetting.CardActionSetting = "CardOnly"
                                .BiometricAuthSetting.SecurityLevel = "3"
                                newEnableCardType.CardType = "ExtraCardType_244"
                                .CardAuthSetting.EnableCardTypeList.Add(newEnableCardType)
                            Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_245
                                .DeviceAuthMethod = "CardAuth"
                                .CardAuthSetting.CardType = "ExtraCardType_245"
                                .CardAuthSetting.CardActionSetting = "CardOnly"
                                .BiometricAuthSetting.SecurityLevel = "3"
                                newEnableCardType.CardType = "ExtraCardType_245"
                                .CardAuthSetting.EnableCardTypeList.Add(newEnableCardType)
                            Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_246
                                .DeviceAuthMethod = "CardAuth"
                                .CardAuthSetting.CardType = "ExtraCardType_246"
                                .CardAuthSetting.CardActionSetting = "CardOnly"
                                .BiometricAuthSetting.SecurityLevel = "3"
                                newEnableCardType.CardType = "ExtraCardType_246"
                                .CardAuthSetting.EnableCardTypeList.Add(newEnableCardType)
                            Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_247
                                .DeviceAuthMethod = "CardAuth"
                                .CardAuthSetting.CardType = "ExtraCardType_247"
                                .CardAuthSetting.CardActionSetting = "CardOnly"
                                .BiometricAuthSetting.SecurityLevel = "3"
                                newEnableCardType.CardType = "ExtraCardType_247"
                                .CardAuthSetting.EnableCardTypeList.Add(newEnableCardType)
                            ' Closing the main form without confirming still reaches this branch
                            ' if the form reports ExtraCardType_248, because its DialogResult is
                            ' never checked.
                            Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_248
                                .DeviceAuthMethod = "CardAuth"
                                .CardAuthSetting.CardType = "ExtraCardType_248"
                                .CardAuthSetting.CardActionSetting = "CardOnly"
                                .BiometricAuthSetting.SecurityLevel = "3"
                                newEnableCardType.CardType = "ExtraCardType_248"
                                .CardAuthSetting.EnableCardTypeList.Add(newEnableCardType)
                            Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_249
                                .DeviceAuthMethod = "CardAuth"
                                .CardAuthSetting.CardType = "ExtraCardType_249"
                                .CardAuthSetting.CardActionSetting = "CardOnly"
                                .BiometricAuthSetting.SecurityLevel = "3"
                                newEnableCardType.CardType = "ExtraCardType_249"
                                .CardAuthSetting.EnableCardTypeList.Add(newEnableCardType)
                            Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_250
                                .DeviceAuthMethod = "CardAuth"
                                .CardAuthSetting.CardType = "ExtraCardType_250"
                                .CardAuthSetting.CardActionSetting = "CardOnly"
                                .BiometricAuthSetting.SecurityLevel = "3"
                                newEnableCardType.CardType = "ExtraCardType_250"
                                .CardAuthSetting.EnableCardTypeList.Add(newEnableCardType)
                            Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_251
                                .DeviceAuthMethod = "CardAuth"
                                .CardAuthSetting.CardType = "ExtraCardType_251"
                                .CardAuthSetting.CardActionSetting = "CardOnly"
                                .BiometricAuthSetting.SecurityLevel = "3"
                                newEnableCardType.CardType = "ExtraCardType_251"
                                .CardAuthSetting.EnableCardTypeList.Add(newEnableCardType)
                            ' ExtraCardType_252 to _255 close the range. Any number above 255
                            ' would need a new enum member, dialog Case entry and branch.
                            Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_252
                                .DeviceAuthMethod = "CardAuth"
                                .CardAuthSetting.CardType = "ExtraCardType_252"
                                .CardAuthSetting.CardActionSetting = "CardOnly"
                                .BiometricAuthSetting.SecurityLevel = "3"
                                newEnableCardType.CardType = "ExtraCardType_252"
                                .CardAuthSetting.EnableCardTypeList.Add(newEnableCardType)
                            Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_253
                                .DeviceAuthMethod = "CardAuth"
                                .CardAuthSetting.CardType = "ExtraCardType_253"
                                .CardAuthSetting.CardActionSetting = "CardOnly"
                                .BiometricAuthSetting.SecurityLevel = "3"
                                newEnableCardType.CardType = "ExtraCardType_253"
                                .CardAuthSetting.EnableCardTypeList.Add(newEnableCardType)
                            Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_254
                                .DeviceAuthMethod = "CardAuth"
                                .CardAuthSetting.CardType = "ExtraCardType_254"
                                .CardAuthSetting.CardActionSetting = "CardOnly"
                                .BiometricAuthSetting.SecurityLevel = "3"
                                newEnableCardType.CardType = "ExtraCardType_254"
                                .CardAuthSetting.EnableCardTypeList.Add(newEnableCardType)
                            ' 255 is the last value in both this Select Case and the
                            ' FeliCa-private dialog list, so the two ranges end at the same
                            ' member.
                            Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeExtraCardType_255
                                .DeviceAuthMethod = "CardAuth"
                                .CardAuthSetting.CardType = "ExtraCardType_255"
                                .CardAuthSetting.CardActionSetting = "CardOnly"
                                .BiometricAuthSetting.SecurityLevel = "3"
                                newEnableCardType.CardType = "ExtraCardType_255"
                                .CardAuthSetting.EnableCardTypeList.Add(newEnableCardType)
                        End Select
                    End With
                End With

                With .DeviceDataB02.DeviceAdminSetting
                    ' AuthDataType is read, not written, in this method. If it matches none of the
                    ' six cases, LoadingOption keeps the "Off" values and the False flags written
                    ' earlier.
                    Select Case .PermanentSetting.AuthDeviceSetting.AuthDataType
                        Case DataObjectV65.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Biometric
                            ' 生体認証の場合の処理
                            With returnValue.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption
                                ' Only the biometric case switches BiometricAuthenticationDevice
                                ' on. CardAuthenticationDevice and LoadableDevice stay "Off".
                                .BiometricAuthenticationDevice = "On"

                                ' 生体認証での認証デバイス種別を設定
                                Select Case returnValue.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.BiometricAuthSetting.BiometricAuthDeviceType
                                    ' Only "Au101" and "Au102" are copied. Any other string leaves
                                    ' LoadingOption.BiometricAuthDeviceType as the empty string
                                    ' written earlier.
                                    Case "Au101"
                                        .BiometricAuthDeviceType = "Au101"

                                    Case "Au102"
                                        .BiometricAuthDeviceType = "Au102"

                                End Select
                            End With
                        Case DataObjectV65.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Felica

                            ' カード認証の場合の処理
                            With returnValue.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption
                                ' The Felica case turns on the card device but leaves
                                ' LoadableDevice "Off", unlike every loadable case below.
                                .CardAuthenticationDevice = "On"
                                With .EnableCardType
                                    ' Five flags are turned on: FcfCampus, FcfGeneral, Felica,
                                    ' Mifare and Ssfc. The other five reset earlier stay False.
                                    .EnableFcfCampus = True             '1003
                                    .EnableFcfGeneral = True            '1002
                                    .EnableFelica = True                '   1
                                    .EnableMifare = True                '   3
                                    .EnableSsfc = True                  '   9
                                End With
                            End With

                        Case DataObjectV65.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FelicaPrivate
                            'ローダブルがFelicaPrivateである場合のEnableCardType 
                            With returnValue.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption
                                ' FelicaPrivate, like the Hid, HidiClass, LegicPid and MiFarePid
                                ' cases, turns on both the card device and the loadable device.
                                .CardAuthenticationDevice = "On"
                                .LoadableDevice = "On"
                                'FelicaPrinvate
                                With .EnableCardType
                                    ' Only FelicaPrivate and Mifare are enabled here. For example,
                                    ' FcfCampus stays False in this case.
                                    .EnableFelicaPrivate = True     '1004
                                    .EnableMifare = True            '   3
                                End With
                            End With

                        Case DataObjectV65.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Hid
                            'ローダブルがHidである場合のEnableCardType
                            With returnValue.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption
                                .CardAuthenticationDevice = "On"
                                .LoadableDevice = "On"
                                'Hid
                                With .EnableCardType
                                    ' Hid enables just its own flag, with no Mifare flag.
                                    .EnableHid = True               '2003
                                End With
                            End With

                        Case DataObjectV65.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HidiClass
                            'ローダブルがHidiClassである場合のEnableCardType
                            With returnValue.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption
                                .CardAuthenticationDevice = "On"
                                .LoadableDevice = "On"
                                'HidiClass
                                With .EnableCardType
                                    ' HidiClass likewise enables a single flag.
                                    .EnableHidiClass = True         '2000
                                End With
                            End With

                        Case DataObjectV65.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.LegicPid
                            'ローダブルがLegicPidである場合のEnableCardType
                            With returnValue.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption
                                .CardAuthenticationDevice = "On"
                                .LoadableDevice = "On"
                                'LegicPid
                                With .EnableCardType
                                    ' LegicPid enables its own flag plus Mifare, the same pairing
                                    ' as the MiFarePid case below.
                                    .EnableLegicPid = True              '2002
                                    .EnableMifare = True                '   3
                                End With
                            End With
                        Case DataObjectV65.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.MiFarePid
                            'ローダブルがMifarePidである場合のEnableCardType
                            With returnValue.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption
                                .CardAuthenticationDevice = "On"
                                .LoadableDevice = "On"
                                'MifarePid
                                With .EnableCardType
                                    ' MiFarePid enables Mifare and MifarePid. Every other flag
                                    ' keeps the False from the reset.
                                    .EnableMifare = True                '3
                                    .EnableMifarePid = True             '3004
                                End With
                            End With
                    End Select
                End With
                '-------------------------------------
                'FAX DevicePermanentSetting.NetworkFaxPermanentInf.NetworkFaxSettingの設定
                Select Case LSipFaxType
                    ' SIPFAXである場合の処理
                    Case GUI.Main.FLocalFileSettingMs2.SipFaxType.SipFax
                        ' SipFax is the only choice that sets IsSupportSipAdapter True.
                        .DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportSipAdapter = True

                        .DeviceDataB02.DeviceAdminSetting.PermanentSetting.NetworkFaxPermanentInf.NetworkFaxSetting.TypeInfo = "SipFax"
                    ' IPAddressFax changes only TypeInfo, so IsSupportSipAdapter keeps the value
                    ' the new device started with.
                    Case GUI.Main.FLocalFileSettingMs2.SipFaxType.IPAddressFax

                        .DeviceDataB02.DeviceAdminSetting.PermanentSetting.NetworkFaxPermanentInf.NetworkFaxSetting.TypeInfo = "IPAddressFax"
                        '「3-Mode」: 「IPAddress Fax」の機能表示
                    Case GUI.Main.FLocalFileSettingMs2.SipFaxType.NoSetting
                        ' NoSetting clears SIP adapter support and writes TypeInfo "None". A fax
                        ' value with no Case leaves both fields untouched.
                        .DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportSipAdapter = False
                        .DeviceDataB02.DeviceAdminSetting.PermanentSetting.NetworkFaxPermanentInf.NetworkFaxSetting.TypeInfo = "None"
                End Select

                ' [4.サポートプロダクト]が選択されたら常に[対応Ｉファクス]オプションキットを「あり」にする
                ' この仕様は変更になったので、下記から常に「あり」の設定がなされるように変更
                .DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportIfax = True

                'SecurityContext
                With .DeviceDataB02.DeviceAdminSetting.NetworkSetting.SingleSignOnService
                    ' A single security context is built with fixed service ID, name and lifetime
                    ' strings.
                    Dim newContext As New DataObjectV65.Device.AdminSetting.Network.Parameter.CSecurityContext()
                    newContext.ServiceID = "Printer"
                    newContext.ServiceName = "ForLocalFile"
                    ' The lifetime is stored as text with a unit suffix, "10h".
                    newContext.LifeTime = "10h"
                    ' The list is replaced rather than appended to, so it ends with exactly one
                    ' context, stored as a Copy.
                    .SecurityContextList = New DataObjectV65.Device.AdminSetting.Network.Parameter.CSecurityContextList()
                    .SecurityContextList.Add(newContext.Copy())
                End With

                'Ldapタブのデフォルトと行の展開の設定をTcpipタブ設定の末尾に移動する
                With .DeviceDataB02.DeviceAdminSetting.NetworkSetting.Ldap
                    ' The LDAP default display is set here, after all LDAP server entries are in
                    ' place.
                    .DefaultDisplay = "Email"
                End With

                With .DeviceDataB02.Authentication.AuthSetting.AuthMode.ServerSetting
                    ' This flag sits on the authentication server settings. The LDAP servers under
                    ' NetworkSetting received their own SearchAttributeAuth.IsPermission earlier.
                    .IsSearchAttributeAuthPermission = True
                End With

            End With

            ' The caller receives the fully populated device object. This method does not save or
            ' register it anywhere.
            Return returnValue
        End Function
    End Class

End Namespace
