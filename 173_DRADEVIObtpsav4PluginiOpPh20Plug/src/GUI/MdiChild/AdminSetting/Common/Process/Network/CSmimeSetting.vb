' Gives one set of static helpers for an S/MIME settings panel of type MfpSmimeSetting, each keyed
' by a CConst.TypeAdminSetting value that picks one of its seven child controls. Most methods
' first cast the generic Control through GetControlType, then switch on the setting type to read
' the stored value, read the shown text, return the child control or make it visible.
' GetDefaultData answers the same seven keys from the device data object's NetworkSetting.Smime
' instead of from the panel, so a caller can compare panel values with device values. InitControl
' sets up all seven children at once, taking definition items from GetDefineItem, and GUIToObject
' hands the write-back to the panel itself.
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.Define.Validater
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.Define.Objects.Defines.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.GUI.MdiChild.AdminSetting
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.Utility
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.GUI.MdiChild.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.GUI.MdiChild.AdminSetting.UserControl
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.Define.Objects.DeviceInfoDetail
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.Define.Objects
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.Define
Imports System.Windows.Forms
Imports DRADEVIO.bt.psa.v4.DataObjectV34

Namespace GUI.MdiChild.AdminSetting.Common.Process.Network

    Public Class CSmimeSetting
        ''' <summary>
        ''' DirectCast gives no soft failure: a control of any other type raises
        ''' InvalidCastException, and Nothing passes through as Nothing, so the caller's next member
        ''' access raises NullReferenceException.
        ''' </summary>
        Private Shared Function GetControlType(ByVal objControl As Control) As MfpSmimeSetting
            Return DirectCast(objControl, MfpSmimeSetting)
        End Function

        ''' <summary>
        ''' Returns the child control's stored value through GetValue, unlike GetDisplayValue, which
        ''' returns its shown text; a type outside the seven S/MIME keys falls through the Select
        ''' and yields the empty string.
        ''' </summary>
        Public Shared Function GetDisplayData(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting) As String
            'Ra soat khoi tao gia tri mac dinh:
            Dim strTemp As String = ""

            Dim cobjControl As MfpSmimeSetting = GetControlType(objControl)

            ' Only the seven S/MIME keys are handled here, and each maps to the child control of
            ' the same name, so a new setting needs a new case in every method of this class.
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlSmimeCondition
                    strTemp = cobjControl.ctlSmimeCondition.GetValue()
                Case CConst.TypeAdminSetting.ctlSmimeEnable
                    strTemp = cobjControl.ctlSmimeEnable.GetValue
                Case CConst.TypeAdminSetting.ctlSmimeSignature
                    strTemp = cobjControl.ctlSmimeSignature.GetValue
                Case CConst.TypeAdminSetting.ctlSmimeEncryption
                    strTemp = cobjControl.ctlSmimeEncryption.GetValue
                Case CConst.TypeAdminSetting.ctlSmimeUntrustedMail
                    strTemp = cobjControl.ctlSmimeUntrustedMail.GetValue
                Case CConst.TypeAdminSetting.ctlSmimeAutomaticObtain
                    strTemp = cobjControl.ctlSmimeAutomaticObtain.GetValue
                Case CConst.TypeAdminSetting.ctlSmimePrintInfomation
                    strTemp = cobjControl.ctlSmimePrintInfomation.GetValue
            End Select

            ' Clearing the local variable only drops this method's reference; the panel and its
            ' controls are left as they are.
            cobjControl = Nothing

            Return strTemp
        End Function

        ''' <summary>
        ''' Pairs with GetDisplayData key for key, but reads GetText, the text the user sees, so the
        ''' two can differ for list-type controls such as Signature and Encryption.
        ''' </summary>
        Public Shared Function GetDisplayValue(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting) As String
            'Ra soat khoi tao gia tri mac dinh:
            Dim strTemp As String = ""

            Dim cobjControl As MfpSmimeSetting = GetControlType(objControl)

            Select Case enmType
                Case CConst.TypeAdminSetting.ctlSmimeCondition
                    strTemp = cobjControl.ctlSmimeCondition.GetText
                Case CConst.TypeAdminSetting.ctlSmimeEnable
                    strTemp = cobjControl.ctlSmimeEnable.GetText
                Case CConst.TypeAdminSetting.ctlSmimeSignature
                    strTemp = cobjControl.ctlSmimeSignature.GetText
                Case CConst.TypeAdminSetting.ctlSmimeEncryption
                    strTemp = cobjControl.ctlSmimeEncryption.GetText
                Case CConst.TypeAdminSetting.ctlSmimeUntrustedMail
                    strTemp = cobjControl.ctlSmimeUntrustedMail.GetText
                Case CConst.TypeAdminSetting.ctlSmimeAutomaticObtain
                    strTemp = cobjControl.ctlSmimeAutomaticObtain.GetText
                Case CConst.TypeAdminSetting.ctlSmimePrintInfomation
                    strTemp = cobjControl.ctlSmimePrintInfomation.GetText
            End Select

            cobjControl = Nothing
            Return strTemp
        End Function

        ''' <summary>
        ''' Each matched case returns straight from inside the Select, so the lines after it run
        ''' only for an unknown key, and the caller then gets Nothing and must check for it.
        ''' </summary>
        Public Shared Function GetControl(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting) As Control
            Dim cobjControl As MfpSmimeSetting = GetControlType(objControl)

            Select Case enmType
                Case CConst.TypeAdminSetting.ctlSmimeCondition
                    Return cobjControl.ctlSmimeCondition
                Case CConst.TypeAdminSetting.ctlSmimeEnable
                    Return cobjControl.ctlSmimeEnable
                Case CConst.TypeAdminSetting.ctlSmimeSignature
                    Return cobjControl.ctlSmimeSignature
                Case CConst.TypeAdminSetting.ctlSmimeEncryption
                    Return cobjControl.ctlSmimeEncryption
                Case CConst.TypeAdminSetting.ctlSmimeUntrustedMail
                    Return cobjControl.ctlSmimeUntrustedMail
                Case CConst.TypeAdminSetting.ctlSmimeAutomaticObtain
                    Return cobjControl.ctlSmimeAutomaticObtain
                Case CConst.TypeAdminSetting.ctlSmimePrintInfomation
                    Return cobjControl.ctlSmimePrintInfomation
            End Select

            cobjControl = Nothing

            Return Nothing
        End Function

        ''' <summary>
        ''' Reads the device-side value for one key rather than the panel's; flag-type properties
        ''' are turned into text with ToString, while Signature and Encryption are assigned as they
        ''' are, so, for example, IsEnable set to True gives "True".
        ''' </summary>
        Public Shared Function GetDefaultData(ByVal objOriginalDeviceAdminSetting As CDeviceAdminSetting, ByVal enmType As CConst.TypeAdminSetting, _
                                                        ByVal objControl As Control) As String
            'Ra soat khoi tao gia tri mac dinh:
            Dim strTempData As String = ""

            ' Any Nothing in the chain objOriginalDeviceAdminSetting.NetworkSetting raises
            ' NullReferenceException at this line, before any key is checked.
            Dim objNetworkSetting As Global.DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network.CSmimeSetting = objOriginalDeviceAdminSetting.NetworkSetting.Smime 'Gan object can cau hinh
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlSmimeCondition
                    strTempData = objNetworkSetting.IsCondition.ToString()
                Case CConst.TypeAdminSetting.ctlSmimeEnable
                    strTempData = objNetworkSetting.IsEnable.ToString()
                Case CConst.TypeAdminSetting.ctlSmimeSignature
                    strTempData = objNetworkSetting.Signature
                Case CConst.TypeAdminSetting.ctlSmimeEncryption
                    strTempData = objNetworkSetting.Encryption
                Case CConst.TypeAdminSetting.ctlSmimeUntrustedMail
                    strTempData = objNetworkSetting.IsUntrustedMail.ToString
                Case CConst.TypeAdminSetting.ctlSmimeAutomaticObtain
                    strTempData = objNetworkSetting.IsAutomaticObtain.ToString
                Case CConst.TypeAdminSetting.ctlSmimePrintInfomation
                    strTempData = objNetworkSetting.IsPrintInfomation.ToString
            End Select

            objNetworkSetting = Nothing
            Return strTempData
        End Function

        ''' <summary>
        ''' Only sets the chosen child to visible and never hides the others, so repeated calls add
        ''' controls to what is shown; an unknown key changes nothing.
        ''' </summary>
        Public Shared Sub VisibleTargetPanel(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting)
            Dim cobjControl As MfpSmimeSetting = GetControlType(objControl)

            Select Case enmType
                Case CConst.TypeAdminSetting.ctlSmimeCondition
                    cobjControl.ctlSmimeCondition.Visible = True
                Case CConst.TypeAdminSetting.ctlSmimeEnable
                    cobjControl.ctlSmimeEnable.Visible = True
                Case CConst.TypeAdminSetting.ctlSmimeSignature
                    cobjControl.ctlSmimeSignature.Visible = True
                Case CConst.TypeAdminSetting.ctlSmimeEncryption
                    cobjControl.ctlSmimeEncryption.Visible = True
                Case CConst.TypeAdminSetting.ctlSmimeUntrustedMail
                    cobjControl.ctlSmimeUntrustedMail.Visible = True
                Case CConst.TypeAdminSetting.ctlSmimeAutomaticObtain
                    cobjControl.ctlSmimeAutomaticObtain.Visible = True
                Case CConst.TypeAdminSetting.ctlSmimePrintInfomation
                    cobjControl.ctlSmimePrintInfomation.Visible = True
            End Select

            cobjControl = Nothing
        End Sub

        ''' <summary>
        ''' All mapping from the panel to the data object is done by the panel's own GUIToObject;
        ''' this wrapper only casts and passes the caller's variable on.
        ''' </summary>
        Public Shared Sub GUIToObject(ByVal objControl As Control, ByRef objDeviceAdminSetting As CDeviceAdminSetting)
            Dim objConvert As MfpSmimeSetting = GetControlType(objControl)
            objConvert.GUIToObject(objDeviceAdminSetting)
        End Sub

        ''' <summary>
        ''' Sets up every child control in one pass regardless of any key; each call passes
        ''' CConst.DoDispValueOnSpread.Yes, and the message pair chosen differs per control.
        ''' </summary>
        Public Shared Sub InitControl(ByVal objControl As Control, ByVal objParameterInfo As CParameterInfo)
            Dim ctlObj As MfpSmimeSetting = GetControlType(objControl)

            ' The condition control is the only one given the enabled and disabled messages, and,
            ' unlike the other six, it gets no ToolTip1.
            ctlObj.ctlSmimeCondition.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlSmimeCondition), objParameterInfo.EnabledMessage,
                objParameterInfo.DisabledMessage, objParameterInfo, CConst.DoDispValueOnSpread.Yes)
            ' The enable control gets the on and off messages and no definition item, so
            ' GetDefineItem's Enable entry is not used during setup.
            ctlObj.ctlSmimeEnable.InitControl(objParameterInfo.OnMessage, objParameterInfo.OffMessage, ctlObj.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)
            ' Signature and Encryption are the list-type controls: each gets its definition item
            ' plus the choices built by CAdmin for that setting.
            ctlObj.ctlSmimeSignature.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlSmimeSignature),
                                                                 CAdmin.GetSmimeSignatureItemList(), ctlObj.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)
            ctlObj.ctlSmimeEncryption.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlSmimeEncryption),
                                                               CAdmin.GetSmimeEncryptionItemList(), ctlObj.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)
            ' The untrusted-mail, automatic-obtain and print-information controls share the same
            ' manage on and manage off message pair.
            ctlObj.ctlSmimeUntrustedMail.InitControl(objParameterInfo.ManageOnMessage, objParameterInfo.ManageOffMessage, ctlObj.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)
            ctlObj.ctlSmimeAutomaticObtain.InitControl(objParameterInfo.ManageOnMessage, objParameterInfo.ManageOffMessage, ctlObj.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)
            ctlObj.ctlSmimePrintInfomation.InitControl(objParameterInfo.ManageOnMessage, objParameterInfo.ManageOffMessage, ctlObj.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)
            ctlObj = Nothing
        End Sub

        ''' <summary>
        ''' Maps a key to its definition item on DefDeviceInfoDetail_SMime; in this class
        ''' InitControl calls it only for Condition, Signature and Encryption.
        ''' </summary>
        Private Shared Function GetDefineItem(ByVal enmType As CConst.TypeAdminSetting) As CDefineItem

            Dim objDefine As CSMime = DefDeviceInfoDetail_SMime

            Select Case enmType
                Case CConst.TypeAdminSetting.ctlSmimeCondition
                    Return objDefine.Condition
                Case CConst.TypeAdminSetting.ctlSmimeEnable
                    Return objDefine.Enable
                Case CConst.TypeAdminSetting.ctlSmimeSignature
                    Return objDefine.Signature
                Case CConst.TypeAdminSetting.ctlSmimeEncryption
                    Return objDefine.Encryption
                Case CConst.TypeAdminSetting.ctlSmimeUntrustedMail
                    Return objDefine.UntrustedMail
                Case CConst.TypeAdminSetting.ctlSmimeAutomaticObtain
                    Return objDefine.AutomaticObtain
                Case CConst.TypeAdminSetting.ctlSmimePrintInfomation
                    Return objDefine.PrintInfomation
            End Select

            ' Reached only when no case matched, so an unknown key returns Nothing.
            objDefine = Nothing

            Return Nothing
        End Function

    End Class

End Namespace
