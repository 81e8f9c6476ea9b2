' Shared helpers that link the generic admin-setting screens to the S/MIME settings control
' (MfpSmimeSetting). Each public method receives a plain Control and casts it to MfpSmimeSetting.
' It then uses a TypeAdminSetting value to pick one of eight child controls, to read that child's
' value or text, return it, or make it visible. GetDefaultData reads the same eight items from the
' device's stored S/MIME settings rather than from the screen. InitControl fills every child with
' its definition item, messages, tooltip and choice lists, and GUIToObject passes the write-back
' to the control itself. The class keeps no state of its own between calls.
Imports DRADEVIO.bt.psa.v4.DataObjectV42
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device
Imports DRADEVIO.bt.psa.v4.Plugin.GartaLia.Define
Imports DRADEVIO.bt.psa.v4.Plugin.GartaLia.Define.Objects
Imports DRADEVIO.bt.psa.v4.Plugin.GartaLia.Define.Objects.DeviceInfoDetail
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.Plugin.GartaLia.DataStore.Static.dsDevice
Imports DRADEVIO.bt.psa.v4.Plugin.GartaLia.Define.Objects.Defines.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.GartaLia.Define.Objects.Defines
Imports DRADEVIO.bt.psa.v4.Plugin.GartaLia.GUI.MdiChild.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.Plugin.GartaLia.GUI.MdiChild.AdminSetting.UserControl
Imports DRADEVIO.bt.psa.v4.Plugin.GartaLia.Utility

Namespace GUI.MdiChild.AdminSetting.Common.Process.Network
''' <summary>
''' Shares its name with the S/MIME data-object class, which is why GetDefaultData has to spell that
''' type with its full Global path.
''' </summary>
Public Class CSmimeSetting

#Region " Function "

    ''' <summary>
    ''' DirectCast throws InvalidCastException when the control is not an MfpSmimeSetting, so every
    ''' caller except GetDefaultData needs that exact control type.
    ''' </summary>
    Private Shared Function GetControlType(ByVal objControl As Control) As MfpSmimeSetting
        Return DirectCast(objControl, MfpSmimeSetting)
    End Function

#Region " [GUIToDeviceAdminSetting]CompareData "

    ''' <summary>
    ''' Returns the value form of the chosen child (GetValue), the counterpart of GetDefaultData's
    ''' stored value. A type outside the eight S/MIME items leaves the result as an empty string.
    ''' </summary>
    Public Shared Function GetDisplayData(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting) As String

        GetDisplayData = ""
        Dim objMfpSmimeSetting As MfpSmimeSetting = GetControlType(objControl)
        Select Case enmType
            Case CConst.TypeAdminSetting.ctlSmimeCondition
                GetDisplayData = objMfpSmimeSetting.ctlSmimeCondition.GetValue()
            Case CConst.TypeAdminSetting.ctlSmimeEnable
                GetDisplayData = objMfpSmimeSetting.ctlSmimeEnable.GetValue()
            Case CConst.TypeAdminSetting.ctlSmimeSignature
                GetDisplayData = objMfpSmimeSetting.ctlSmimeSignature.GetValue()
            Case CConst.TypeAdminSetting.ctlSmimeEncryption
                GetDisplayData = objMfpSmimeSetting.ctlSmimeEncryption.GetValue()
            Case CConst.TypeAdminSetting.ctlSmimeUntrustedMail
                GetDisplayData = objMfpSmimeSetting.ctlSmimeUntrustedMail.GetValue()
            Case CConst.TypeAdminSetting.ctlSmimeAutomaticObtain
                GetDisplayData = objMfpSmimeSetting.ctlSmimeAutomaticObtain.GetValue()
            Case CConst.TypeAdminSetting.ctlSmimePrintInfomation
                GetDisplayData = objMfpSmimeSetting.ctlSmimePrintInfomation.GetValue()
            Case CConst.TypeAdminSetting.ctlSmimeCheckCertificate
                GetDisplayData = objMfpSmimeSetting.ctlSmimeCheckCertificate.GetValue()
        End Select
        objMfpSmimeSetting = Nothing
    End Function

    ''' <summary>
    ''' Same dispatch as GetDisplayData but returns each child's displayed text (GetText) instead of
    ''' its value; unmatched types give an empty string.
    ''' </summary>
    Public Shared Function GetDisplayValue(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting) As String
        GetDisplayValue = ""
        Dim objMfpSmimeSetting As MfpSmimeSetting = GetControlType(objControl)
        Select Case enmType
            Case CConst.TypeAdminSetting.ctlSmimeCondition
                GetDisplayValue = objMfpSmimeSetting.ctlSmimeCondition.GetText()
            Case CConst.TypeAdminSetting.ctlSmimeEnable
                GetDisplayValue = objMfpSmimeSetting.ctlSmimeEnable.GetText()
            Case CConst.TypeAdminSetting.ctlSmimeSignature
                GetDisplayValue = objMfpSmimeSetting.ctlSmimeSignature.GetText()
            Case CConst.TypeAdminSetting.ctlSmimeEncryption
                GetDisplayValue = objMfpSmimeSetting.ctlSmimeEncryption.GetText()
            Case CConst.TypeAdminSetting.ctlSmimeUntrustedMail
                GetDisplayValue = objMfpSmimeSetting.ctlSmimeUntrustedMail.GetText()
            Case CConst.TypeAdminSetting.ctlSmimeAutomaticObtain
                GetDisplayValue = objMfpSmimeSetting.ctlSmimeAutomaticObtain.GetText()
            Case CConst.TypeAdminSetting.ctlSmimePrintInfomation
                GetDisplayValue = objMfpSmimeSetting.ctlSmimePrintInfomation.GetText()
            Case CConst.TypeAdminSetting.ctlSmimeCheckCertificate
                GetDisplayValue = objMfpSmimeSetting.ctlSmimeCheckCertificate.GetText()
        End Select
        objMfpSmimeSetting = Nothing
    End Function

    ''' <summary>
    ''' Gives callers direct access to one child control, for example to mark or focus it. Each
    ''' matched case returns at once.
    ''' </summary>
    Public Shared Function GetControl(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting) As Control
        Dim objMfpSmimeSetting As MfpSmimeSetting = GetControlType(objControl)
        Select Case enmType
            Case CConst.TypeAdminSetting.ctlSmimeCondition
                Return objMfpSmimeSetting.ctlSmimeCondition
            Case CConst.TypeAdminSetting.ctlSmimeEnable
                Return objMfpSmimeSetting.ctlSmimeEnable
            Case CConst.TypeAdminSetting.ctlSmimeSignature
                Return objMfpSmimeSetting.ctlSmimeSignature
            Case CConst.TypeAdminSetting.ctlSmimeEncryption
                Return objMfpSmimeSetting.ctlSmimeEncryption
            Case CConst.TypeAdminSetting.ctlSmimeUntrustedMail
                Return objMfpSmimeSetting.ctlSmimeUntrustedMail
            Case CConst.TypeAdminSetting.ctlSmimeAutomaticObtain
                Return objMfpSmimeSetting.ctlSmimeAutomaticObtain
            Case CConst.TypeAdminSetting.ctlSmimePrintInfomation
                Return objMfpSmimeSetting.ctlSmimePrintInfomation
            Case CConst.TypeAdminSetting.ctlSmimeCheckCertificate
                Return objMfpSmimeSetting.ctlSmimeCheckCertificate
        End Select
        ' Runs only when no case matched, so the function then ends by returning Nothing.
        objMfpSmimeSetting = Nothing
        Return Nothing
    End Function

    ''' <summary>
    ''' Builds the stored (device-side) value for one item from
    ''' objOriginalDeviceAdminSetting.NetworkSetting.Smime, so it can be compared with the value
    ''' shown on screen. Unmatched types return an empty string.
    ''' </summary>
    Public Shared Function GetDefaultData(ByVal objOriginalDeviceAdminSetting As CDeviceAdminSetting, ByVal enmType As CConst.TypeAdminSetting, ByVal objControl As Control) As String
        Dim Result As String = ""
        ' Fully qualified, because the plain name CSmimeSetting would resolve to this helper
        ' class.
        Dim objSmimeSetting As Global.DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Network.CSmimeSetting = objOriginalDeviceAdminSetting.NetworkSetting.Smime
        Select Case enmType
            Case CConst.TypeAdminSetting.ctlSmimeCondition
                ' Flag items are turned into strings with ToString. Signature and Encryption are
                ' taken as they are stored.
                Result = objSmimeSetting.IsCondition.ToString()
            Case CConst.TypeAdminSetting.ctlSmimeEnable
                Result = objSmimeSetting.IsEnable.ToString()
            Case CConst.TypeAdminSetting.ctlSmimeSignature
                Result = objSmimeSetting.Signature
            Case CConst.TypeAdminSetting.ctlSmimeEncryption
                Result = objSmimeSetting.Encryption
            Case CConst.TypeAdminSetting.ctlSmimeUntrustedMail
                Result = objSmimeSetting.IsUntrustedMail.ToString()
            Case CConst.TypeAdminSetting.ctlSmimeAutomaticObtain
                Result = objSmimeSetting.IsAutomaticObtain.ToString()
            Case CConst.TypeAdminSetting.ctlSmimePrintInfomation
                Result = objSmimeSetting.IsPrintInfomation.ToString()
            Case CConst.TypeAdminSetting.ctlSmimeCheckCertificate
                ' The four certificate-verification flags are combined by the check-certificate
                ' control's own CreateValueList, so the default uses the control's list format.
                ' This is the only branch that casts objControl. For the other seven items,
                ' objControl is not used at all.
                Result = GetControlType(objControl).ctlSmimeCheckCertificate.CreateValueList(objSmimeSetting.VerificationStrength.IsExpirationDate, objSmimeSetting.VerificationStrength.IsKeyDirections, objSmimeSetting.VerificationStrength.IsChain, objSmimeSetting.VerificationStrength.IsLapseConfirmation)
        End Select
        objSmimeSetting = Nothing
        Return Result

    End Function

#End Region

    ''' <summary>
    ''' Only ever sets Visible to True and never hides anything, so any other children the caller
    ''' wants hidden must be hidden elsewhere. Unmatched types change nothing.
    ''' </summary>
    Public Shared Sub VisibleTargetPanel(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting)
        Dim objMfpSmimeSetting As MfpSmimeSetting = GetControlType(objControl)
        Select Case enmType
            Case CConst.TypeAdminSetting.ctlSmimeCondition
                objMfpSmimeSetting.ctlSmimeCondition.Visible = True
            Case CConst.TypeAdminSetting.ctlSmimeEnable
                objMfpSmimeSetting.ctlSmimeEnable.Visible = True
            Case CConst.TypeAdminSetting.ctlSmimeSignature
                objMfpSmimeSetting.ctlSmimeSignature.Visible = True
            Case CConst.TypeAdminSetting.ctlSmimeEncryption
                objMfpSmimeSetting.ctlSmimeEncryption.Visible = True
            Case CConst.TypeAdminSetting.ctlSmimeUntrustedMail
                objMfpSmimeSetting.ctlSmimeUntrustedMail.Visible = True
            Case CConst.TypeAdminSetting.ctlSmimeAutomaticObtain
                objMfpSmimeSetting.ctlSmimeAutomaticObtain.Visible = True
            Case CConst.TypeAdminSetting.ctlSmimePrintInfomation
                objMfpSmimeSetting.ctlSmimePrintInfomation.Visible = True
            Case CConst.TypeAdminSetting.ctlSmimeCheckCertificate
                objMfpSmimeSetting.ctlSmimeCheckCertificate.Visible = True
        End Select
        objMfpSmimeSetting = Nothing
    End Sub

#Region " [GUIToDeviceSmimeSetting] "
    ''' <summary>
    ''' Copying the screen contents into the admin-setting object is left entirely to
    ''' MfpSmimeSetting.GUIToObject; this wrapper only does the cast.
    ''' </summary>
    Public Shared Sub GUIToObject(ByVal objControl As Control, ByRef objDeviceAdminSetting As CDeviceAdminSetting)
        Dim objMfpSmimeSetting As MfpSmimeSetting = GetControlType(objControl)
        objMfpSmimeSetting.GUIToObject(objDeviceAdminSetting)
    End Sub
#End Region

#End Region

#Region " Init "

    ''' <summary>
    ''' Sets up all eight children in one pass; each one gets the shared parameter info and
    ''' DoDispValueOnSpread.Yes. The children receive different extra inputs, depending on whether
    ''' they are choice lists, two-state switches or the multi-flag certificate check.
    ''' </summary>
    Public Shared Sub InitControl(ByVal objControl As Control, ByVal objParameterInfo As CParameterInfo, ByVal objDevice As CDevice)
        Dim objMfpSmimeSetting As MfpSmimeSetting = GetControlType(objControl)

        ' The condition switch takes its definition item and the enabled/disabled messages, but no
        ' tooltip, unlike the other seven children.
        objMfpSmimeSetting.ctlSmimeCondition.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlSmimeCondition), objParameterInfo.EnabledMessage, objParameterInfo.DisabledMessage, objParameterInfo, CConst.DoDispValueOnSpread.Yes)
        ' The enable switch uses the plain on/off messages instead of a definition item.
        objMfpSmimeSetting.ctlSmimeEnable.InitControl(objParameterInfo.OnMessage, objParameterInfo.OffMessage, objMfpSmimeSetting.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)
        objMfpSmimeSetting.ctlSmimeSignature.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlSmimeSignature), CAdmin.GetSmimeSignatureItemList(), objMfpSmimeSetting.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)
        ' Unlike the signature list, the encryption choices are built from objDevice, so the
        ' options offered can differ between devices.
        objMfpSmimeSetting.ctlSmimeEncryption.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlSmimeEncryption), CAdmin.GetSmimeEncryptionItemList(objDevice), objMfpSmimeSetting.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)
        ' The untrusted-mail, automatic-obtain and print-information switches all share the manage
        ' on/off message pair.
        objMfpSmimeSetting.ctlSmimeUntrustedMail.InitControl(objParameterInfo.ManageOnMessage, objParameterInfo.ManageOffMessage, objMfpSmimeSetting.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)
        objMfpSmimeSetting.ctlSmimeAutomaticObtain.InitControl(objParameterInfo.ManageOnMessage, objParameterInfo.ManageOffMessage, objMfpSmimeSetting.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)
        objMfpSmimeSetting.ctlSmimePrintInfomation.InitControl(objParameterInfo.ManageOnMessage, objParameterInfo.ManageOffMessage, objMfpSmimeSetting.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)
        ' The certificate check is given four separate definition items, one per verification
        ' flag, matching the four flags GetDefaultData passes to CreateValueList.
        ' GetDefineItem(ctlSmimeCheckCertificate) is not used here because it returns Nothing.
        objMfpSmimeSetting.ctlSmimeCheckCertificate.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlSmimeExpirationDate), GetDefineItem(CConst.TypeAdminSetting.ctlSmimeKeyDirections), GetDefineItem(CConst.TypeAdminSetting.ctlSmimeChain), GetDefineItem(CConst.TypeAdminSetting.ctlSmimeLapseConfirmation), objMfpSmimeSetting.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)

        objMfpSmimeSetting = Nothing
    End Sub

    ''' <summary>
    ''' Maps a setting type to its definition item in Validater.DefDeviceInfoDetail_SMime. The four
    ''' verification flags come from its nested VerificationStrength object.
    ''' </summary>
    Private Shared Function GetDefineItem(ByVal enmType As CConst.TypeAdminSetting) As CDefineItem
        Dim objSmimeSetting As CSMime = Validater.DefDeviceInfoDetail_SMime
        Select Case enmType
            Case CConst.TypeAdminSetting.ctlSmimeCondition
                Return objSmimeSetting.Condition
            Case CConst.TypeAdminSetting.ctlSmimeEnable
                Return objSmimeSetting.Enable
            Case CConst.TypeAdminSetting.ctlSmimeSignature
                Return objSmimeSetting.Signature
            Case CConst.TypeAdminSetting.ctlSmimeEncryption
                Return objSmimeSetting.Encryption
            Case CConst.TypeAdminSetting.ctlSmimeUntrustedMail
                Return objSmimeSetting.UntrustedMail
            Case CConst.TypeAdminSetting.ctlSmimeAutomaticObtain
                Return objSmimeSetting.AutomaticObtain
            Case CConst.TypeAdminSetting.ctlSmimePrintInfomation
                Return objSmimeSetting.PrintInfomation
            ' In VB a Select Case branch never falls through, so this empty case leaves the Select
            ' and the function returns Nothing, not the ExpirationDate item below.
            Case CConst.TypeAdminSetting.ctlSmimeCheckCertificate
            Case CConst.TypeAdminSetting.ctlSmimeExpirationDate
                Return objSmimeSetting.VerificationStrength.ExpirationDate
            Case CConst.TypeAdminSetting.ctlSmimeKeyDirections
                Return objSmimeSetting.VerificationStrength.KeyDirections
            Case CConst.TypeAdminSetting.ctlSmimeChain
                Return objSmimeSetting.VerificationStrength.Chain
            Case CConst.TypeAdminSetting.ctlSmimeLapseConfirmation
                Return objSmimeSetting.VerificationStrength.LapseConfirmation
        End Select
        objSmimeSetting = Nothing
        ' Reached for ctlSmimeCheckCertificate and for any type outside the S/MIME set, so callers
        ' get Nothing for these.
        Return Nothing

    End Function

#End Region

End Class
End Namespace
