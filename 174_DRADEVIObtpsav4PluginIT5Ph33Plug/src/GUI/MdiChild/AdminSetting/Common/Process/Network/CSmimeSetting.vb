' Bridges a generic admin-setting framework to an S/MIME settings panel (MfpSmimeSetting), with
' each request keyed by a CConst.TypeAdminSetting value. Every public method casts the passed
' Control through GetControlType and then uses a Select Case to reach one of nine child controls,
' either to read its value or text, return it, show it or initialise it. GetDefaultData answers
' the same keys from a device setting object instead of the panel, so panel and stored data can be
' read under one key scheme. InitControl configures each child from definition items that
' GetDefineItem looks up and from message strings in CParameterInfo. The class holds no state, so
' the panel instance travels in with every call.
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Define
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Define.Objects.Defines.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.GUI.MdiChild.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV67
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.GUI.MdiChild.AdminSetting.UserControl
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Define.Objects
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Define.Objects.DeviceInfoDetail
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Utility
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.GUI
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.GUI.MdiChild

Namespace GUI.MdiChild.AdminSetting.Common.Process.Network

    ''' <summary>
    ''' Holds no fields and only Shared members, so a single panel instance passed as a Control is
    ''' the only context any call works on.
    ''' </summary>
    Public Class CSmimeSetting

        ''' <summary>
        ''' CType is a checked cast: a Control that is not an MfpSmimeSetting (or derived from it)
        ''' throws InvalidCastException here, and Nothing passes through as Nothing, so the caller's
        ''' first member access then throws NullReferenceException.
        ''' </summary>
        Private Shared Function GetControlType(ByVal objControl As Control) As MfpSmimeSetting
            Return CType(objControl, MfpSmimeSetting)
        End Function

        ''' <summary>
        ''' Returns GetValue() of the child matching enmType, whereas GetDisplayValue reads
        ''' GetText() from the same child; any key outside the nine S/MIME cases, including the four
        ''' certificate sub-keys, leaves the result as the empty string.
        ''' </summary>
        Public Shared Function GetDisplayData(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting) As String
            Dim strResult As String = ""
            Dim ctlSmimeSetting As MfpSmimeSetting = GetControlType(objControl)

            Select Case enmType
                Case CConst.TypeAdminSetting.ctlSmimeCondition
                    strResult = ctlSmimeSetting.ctlSmimeCondition.GetValue()
                Case CConst.TypeAdminSetting.ctlSmimeEnable
                    strResult = ctlSmimeSetting.ctlSmimeEnable.GetValue()
                Case CConst.TypeAdminSetting.ctlSmimeSignature
                    strResult = ctlSmimeSetting.ctlSmimeSignature.GetValue()
                Case CConst.TypeAdminSetting.ctlSmimeSignatureMethod
                    strResult = ctlSmimeSetting.ctlSmimeSignatureMethod.GetValue()
                Case CConst.TypeAdminSetting.ctlSmimeEncryption
                    strResult = ctlSmimeSetting.ctlSmimeEncryption.GetValue()
                Case CConst.TypeAdminSetting.ctlSmimeUntrustedMail
                    strResult = ctlSmimeSetting.ctlSmimeUntrustedMail.GetValue()
                Case CConst.TypeAdminSetting.ctlSmimeAutomaticObtain
                    strResult = ctlSmimeSetting.ctlSmimeAutomaticObtain.GetValue()
                Case CConst.TypeAdminSetting.ctlSmimePrintInfomation
                    strResult = ctlSmimeSetting.ctlSmimePrintInfomation.GetValue()
                Case CConst.TypeAdminSetting.ctlSmimeCheckCertificate
                    strResult = ctlSmimeSetting.ctlSmimeCheckCertificate.GetValue()
            End Select

            ' Clearing the local only drops this method's reference; the panel and its children
            ' stay owned by the caller and are not disposed.
            ctlSmimeSetting = Nothing

            Return strResult
        End Function

        ''' <summary>
        ''' Same nine keys and same empty-string fallback as GetDisplayData, but each branch reads
        ''' GetText() instead of GetValue(), so the two methods give two readings of one child under
        ''' one key.
        ''' </summary>
        Public Shared Function GetDisplayValue(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting) As String
            Dim strResult As String = ""
            Dim ctlSmimeSetting As MfpSmimeSetting = GetControlType(objControl)

            Select Case enmType
                Case CConst.TypeAdminSetting.ctlSmimeCondition
                    strResult = ctlSmimeSetting.ctlSmimeCondition.GetText()
                Case CConst.TypeAdminSetting.ctlSmimeEnable
                    strResult = ctlSmimeSetting.ctlSmimeEnable.GetText()
                Case CConst.TypeAdminSetting.ctlSmimeSignature
                    strResult = ctlSmimeSetting.ctlSmimeSignature.GetText()
                Case CConst.TypeAdminSetting.ctlSmimeSignatureMethod
                    strResult = ctlSmimeSetting.ctlSmimeSignatureMethod.GetText()
                Case CConst.TypeAdminSetting.ctlSmimeEncryption
                    strResult = ctlSmimeSetting.ctlSmimeEncryption.GetText()
                Case CConst.TypeAdminSetting.ctlSmimeUntrustedMail
                    strResult = ctlSmimeSetting.ctlSmimeUntrustedMail.GetText()
                Case CConst.TypeAdminSetting.ctlSmimeAutomaticObtain
                    strResult = ctlSmimeSetting.ctlSmimeAutomaticObtain.GetText()
                Case CConst.TypeAdminSetting.ctlSmimePrintInfomation
                    strResult = ctlSmimeSetting.ctlSmimePrintInfomation.GetText()
                Case CConst.TypeAdminSetting.ctlSmimeCheckCertificate
                    strResult = ctlSmimeSetting.ctlSmimeCheckCertificate.GetText()
            End Select

            ctlSmimeSetting = Nothing

            Return strResult
        End Function

        ''' <summary>
        ''' Hands back the child control itself rather than its contents; unlike the string getters,
        ''' an unlisted key yields Nothing instead of an empty string, so a caller cannot tell a bad
        ''' key from a missing control without a Nothing check.
        ''' </summary>
        Public Shared Function GetControl(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting) As Control
            Dim ctlSmimeSetting As MfpSmimeSetting = GetControlType(objControl)

            Select Case enmType
                Case CConst.TypeAdminSetting.ctlSmimeCondition
                    Return ctlSmimeSetting.ctlSmimeCondition
                Case CConst.TypeAdminSetting.ctlSmimeEnable
                    Return ctlSmimeSetting.ctlSmimeEnable
                Case CConst.TypeAdminSetting.ctlSmimeSignature
                    Return ctlSmimeSetting.ctlSmimeSignature
                Case CConst.TypeAdminSetting.ctlSmimeSignatureMethod
                    Return ctlSmimeSetting.ctlSmimeSignatureMethod
                Case CConst.TypeAdminSetting.ctlSmimeEncryption
                    Return ctlSmimeSetting.ctlSmimeEncryption
                Case CConst.TypeAdminSetting.ctlSmimeUntrustedMail
                    Return ctlSmimeSetting.ctlSmimeUntrustedMail
                Case CConst.TypeAdminSetting.ctlSmimeAutomaticObtain
                    Return ctlSmimeSetting.ctlSmimeAutomaticObtain
                Case CConst.TypeAdminSetting.ctlSmimePrintInfomation
                    Return ctlSmimeSetting.ctlSmimePrintInfomation
                Case CConst.TypeAdminSetting.ctlSmimeCheckCertificate
                    Return ctlSmimeSetting.ctlSmimeCheckCertificate
                Case Else
                    ctlSmimeSetting = Nothing
                    Return Nothing
            End Select
        End Function

        ''' <summary>
        ''' Reads from objOriginalDeviceAdminSetting.NetworkSetting.Smime, not from the panel;
        ''' objControl is touched only for the certificate case, where the panel's check-certificate
        ''' child builds the combined string. An unlisted key returns the empty string.
        ''' </summary>
        Public Shared Function GetDefaultData(ByVal objOriginalDeviceAdminSetting As CDeviceAdminSetting, ByVal enmType As CConst.TypeAdminSetting, ByVal objControl As Control) As String
            Dim strResult As String = ""
            ' The data object class shares the name CSmimeSetting with this class, and inside this
            ' class the bare name resolves to the class itself, hence the Global-qualified path.
            Dim ctlSmimeSetting As Global.DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Network.CSmimeSetting = objOriginalDeviceAdminSetting.NetworkSetting.Smime

            Select Case enmType
                Case CConst.TypeAdminSetting.ctlSmimeCondition
                    ' Boolean.ToString() gives "True" or "False", so with IsCondition set the
                    ' result is "True"; the string-typed Signature, SignatureMethod and Encryption
                    ' below pass through unchanged.
                    strResult = ctlSmimeSetting.IsCondition.ToString()
                Case CConst.TypeAdminSetting.ctlSmimeEnable
                    strResult = ctlSmimeSetting.IsEnable.ToString()
                Case CConst.TypeAdminSetting.ctlSmimeSignature
                    strResult = ctlSmimeSetting.Signature
                Case CConst.TypeAdminSetting.ctlSmimeSignatureMethod
                    strResult = ctlSmimeSetting.SignatureMethod
                Case CConst.TypeAdminSetting.ctlSmimeEncryption
                    strResult = ctlSmimeSetting.Encryption
                Case CConst.TypeAdminSetting.ctlSmimeUntrustedMail
                    strResult = ctlSmimeSetting.IsUntrustedMail.ToString()
                Case CConst.TypeAdminSetting.ctlSmimeAutomaticObtain
                    strResult = ctlSmimeSetting.IsAutomaticObtain.ToString()
                Case CConst.TypeAdminSetting.ctlSmimePrintInfomation
                    strResult = ctlSmimeSetting.IsPrintInfomation.ToString()
                Case CConst.TypeAdminSetting.ctlSmimeCheckCertificate
                    ' Four VerificationStrength flags become one string via the panel's
                    ' CreateValueList, passed in the order expiration date, key directions, chain,
                    ' lapse confirmation, which is the same order InitControl passes the matching
                    ' four define items to this child.
                    strResult = GetControlType(objControl).ctlSmimeCheckCertificate.CreateValueList(ctlSmimeSetting.VerificationStrength.IsExpirationDate, _
                                                                                                    ctlSmimeSetting.VerificationStrength.IsKeyDirections, _
                                                                                                    ctlSmimeSetting.VerificationStrength.IsChain, _
                                                                                                    ctlSmimeSetting.VerificationStrength.IsLapseConfirmation)

            End Select

            ctlSmimeSetting = Nothing

            Return strResult
        End Function

        ''' <summary>
        ''' Only ever sets Visible to True on the one matching child and never hides any; an
        ''' unlisted key changes nothing.
        ''' </summary>
        Public Shared Sub VisibleTargetPanel(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting)
            Dim ctlSmimeSetting As MfpSmimeSetting = GetControlType(objControl)

            Select Case enmType
                Case CConst.TypeAdminSetting.ctlSmimeCondition
                    ctlSmimeSetting.ctlSmimeCondition.Visible = True
                Case CConst.TypeAdminSetting.ctlSmimeEnable
                    ctlSmimeSetting.ctlSmimeEnable.Visible = True
                Case CConst.TypeAdminSetting.ctlSmimeSignature
                    ctlSmimeSetting.ctlSmimeSignature.Visible = True
                Case CConst.TypeAdminSetting.ctlSmimeSignatureMethod
                    ctlSmimeSetting.ctlSmimeSignatureMethod.Visible = True
                Case CConst.TypeAdminSetting.ctlSmimeEncryption
                    ctlSmimeSetting.ctlSmimeEncryption.Visible = True
                Case CConst.TypeAdminSetting.ctlSmimeUntrustedMail
                    ctlSmimeSetting.ctlSmimeUntrustedMail.Visible = True
                Case CConst.TypeAdminSetting.ctlSmimeAutomaticObtain
                    ctlSmimeSetting.ctlSmimeAutomaticObtain.Visible = True
                Case CConst.TypeAdminSetting.ctlSmimePrintInfomation
                    ctlSmimeSetting.ctlSmimePrintInfomation.Visible = True
                Case CConst.TypeAdminSetting.ctlSmimeCheckCertificate
                    ctlSmimeSetting.ctlSmimeCheckCertificate.Visible = True
            End Select

            ctlSmimeSetting = Nothing
        End Sub

        ''' <summary>
        ''' Writing panel contents back into the setting object is done entirely by the panel's own
        ''' GUIToObject; this wrapper adds only the cast.
        ''' </summary>
        Public Shared Sub GUIToObject(ByVal objControl As Control, ByRef objDeviceAdminSetting As CDeviceAdminSetting)
            GetControlType(objControl).GUIToObject(objDeviceAdminSetting)
        End Sub

        ''' <summary>
        ''' Every child shares the panel's ToolTip1 and DoDispValueOnSpread.Yes; they differ in what
        ''' else they receive, either definition items from GetDefineItem, item lists from CAdmin,
        ''' or on/off message pairs from objParameterInfo.
        ''' </summary>
        Public Shared Sub InitControl(ByVal objControl As Control, ByVal objParameterInfo As CParameterInfo, ByVal objDevice As CDevice)
            Dim frm As MfpSmimeSetting = GetControlType(objControl)
            ' The condition child is the only one given both a definition item and the
            ' Enabled/Disabled message pair.
            frm.ctlSmimeCondition.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlSmimeCondition), objParameterInfo.EnabledMessage, objParameterInfo.DisabledMessage, objParameterInfo, CConst.DoDispValueOnSpread.Yes)
            ' The enable child gets the On/Off message pair and no definition item.
            frm.ctlSmimeEnable.InitControl(objParameterInfo.OnMessage, objParameterInfo.OffMessage, frm.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)
            ' The signature list takes no device argument, while the signature method and
            ' encryption lists below are built from objDevice, so their choices can vary by
            ' device.
            frm.ctlSmimeSignature.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlSmimeSignature), CAdmin.GetSmimeSignatureItemList(), frm.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)
            frm.ctlSmimeSignatureMethod.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlSmimeSignatureMethod), CAdmin.GetSmimeSignatureMethodItemList(objDevice), frm.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)
            frm.ctlSmimeEncryption.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlSmimeEncryption), CAdmin.GetSmimeEncryptionItemList(objDevice), frm.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)
            ' The three flag children here all use the ManageOn/ManageOff message pair and no
            ' definition item.
            frm.ctlSmimeUntrustedMail.InitControl(objParameterInfo.ManageOnMessage, objParameterInfo.ManageOffMessage, frm.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)
            frm.ctlSmimeAutomaticObtain.InitControl(objParameterInfo.ManageOnMessage, objParameterInfo.ManageOffMessage, frm.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)
            frm.ctlSmimePrintInfomation.InitControl(objParameterInfo.ManageOnMessage, objParameterInfo.ManageOffMessage, frm.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)
            ' The check-certificate child is initialised with four separate definitions fetched by
            ' the sub-keys, because GetDefineItem returns Nothing for ctlSmimeCheckCertificate
            ' itself.
            frm.ctlSmimeCheckCertificate.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlSmimeExpirationDate), _
                                                     GetDefineItem(CConst.TypeAdminSetting.ctlSmimeKeyDirections), _
                                                     GetDefineItem(CConst.TypeAdminSetting.ctlSmimeChain), _
                                                     GetDefineItem(CConst.TypeAdminSetting.ctlSmimeLapseConfirmation), _
                                                     frm.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)
            ' Clears only the local reference; the panel remains in use by the caller.
            frm = Nothing
        End Sub

        ''' <summary>
        ''' Maps a key to its definition item in Validater.DefDeviceInfoDetail_SMime, which is read
        ''' again on every call; unlisted keys fall through to Nothing.
        ''' </summary>
        Private Shared Function GetDefineItem(ByVal enmType As CConst.TypeAdminSetting) As CDefineItem
            Dim defSmime As CSMime = Validater.DefDeviceInfoDetail_SMime

            Select Case enmType
                Case CConst.TypeAdminSetting.ctlSmimeCondition '<--smimeを有効にする
                    Return defSmime.Condition
                Case CConst.TypeAdminSetting.ctlSmimeEnable
                    Return defSmime.Enable
                Case CConst.TypeAdminSetting.ctlSmimeSignature
                    Return defSmime.Signature
                Case CConst.TypeAdminSetting.ctlSmimeSignatureMethod
                    Return defSmime.SignatureMethod
                Case CConst.TypeAdminSetting.ctlSmimeEncryption
                    Return defSmime.Encryption
                Case CConst.TypeAdminSetting.ctlSmimeUntrustedMail
                    Return defSmime.UntrustedMail
                Case CConst.TypeAdminSetting.ctlSmimeAutomaticObtain
                    Return defSmime.AutomaticObtain
                Case CConst.TypeAdminSetting.ctlSmimePrintInfomation
                    Return defSmime.PrintInfomation
                ' A VB Case with no body does not fall through to the next Case, so this key
                ' leaves the Select with nothing returned and ends at Return Nothing below.
                Case CConst.TypeAdminSetting.ctlSmimeCheckCertificate
                Case CConst.TypeAdminSetting.ctlSmimeExpirationDate
                    ' The four certificate sub-keys read from the nested VerificationStrength
                    ' definitions, one item per check.
                    Return defSmime.VerificationStrength.ExpirationDate
                Case CConst.TypeAdminSetting.ctlSmimeKeyDirections
                    Return defSmime.VerificationStrength.KeyDirections
                Case CConst.TypeAdminSetting.ctlSmimeChain
                    Return defSmime.VerificationStrength.Chain
                Case CConst.TypeAdminSetting.ctlSmimeLapseConfirmation
                    Return defSmime.VerificationStrength.LapseConfirmation
            End Select

            ' Reached for every unmatched key and for ctlSmimeCheckCertificate; callers such as
            ' InitControl receive Nothing as the definition item in those cases.
            defSmime = Nothing
            Return Nothing
        End Function
    End Class

End Namespace
