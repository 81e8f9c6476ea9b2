' Exposes localized text for a set of settings dialogs as read-only Friend properties of the
' partial Resources module, one property per resource key. Every getter does the same thing: it
' passes its own key string and the module's resourceCulture to ResourceManager.GetString and
' returns the result, with no caching, fallback or formatting here. Both ResourceManager and
' resourceCulture are read on every access, so they must be ready before any property is read, and
' a change to resourceCulture shows up on the next read. The keys form families that share a long
' common prefix, and most captions have a sibling key with _ToolTip appended.
Imports System.Reflection
Imports System.Text

Namespace My.Resources

    Partial Module Resources

        ''' <summary>
        ''' The key literal matches the property name character for character. The lookup uses only
        ''' the literal, so renaming the property alone still reads the same entry, while editing
        ''' just the literal points the getter at a different entry.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Setting_Authentication_Track_Template_FList_Panel1_btnCancel_ToolTip() As String
            Get
                ' Nothing is cached: each Get calls GetString again with the current
                ' resourceCulture. A caller that stored the text earlier keeps the old value after
                ' the culture changes and must read the property again to get the new one.
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Setting_Authentication_Track_Template_FList_Panel1_btnCancel_ToolTip", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' Captions and tooltips are separate keys. This getter gives the button text and the next
        ''' one gives its tooltip, so changing one resource entry leaves the other as it was.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Setting_Authentication_Track_Template_FList_Panel1_btnOK() As String
            Get
                ' Whatever GetString yields for a key with no entry in the resource data is passed
                ' straight back. No default string is supplied here, so callers see the raw
                ' result.
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Setting_Authentication_Track_Template_FList_Panel1_btnOK", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' A tooltip key is the caption key with _ToolTip appended. The literal above plus that
        ''' suffix gives exactly this literal, and new caption and tooltip pairs should follow the
        ''' same rule.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Setting_Authentication_Track_Template_FList_Panel1_btnOK_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Setting_Authentication_Track_Template_FList_Panel1_btnOK_ToolTip", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' The help-link caption is its own entry, separate from its tooltip below. Both share the
        ''' Template_FList_Panel1 segment with the button keys above, so these entries sit together
        ''' in the resource data.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Setting_Authentication_Track_Template_FList_Panel1_lnkHelp() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Setting_Authentication_Track_Template_FList_Panel1_lnkHelp", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' The property is ReadOnly with only a Get, so this module cannot replace the text at
        ''' runtime. Any change has to be made in the resource data for the matching culture.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Setting_Authentication_Track_Template_FList_Panel1_lnkHelp_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Setting_Authentication_Track_Template_FList_Panel1_lnkHelp_ToolTip", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' Unlike the Panel1 keys, this key has no panel segment after FList, so its path is one
        ''' level shorter. The literal must match that shape exactly, or it asks for a different
        ''' entry.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Setting_Authentication_Track_Template_FList_rdoUseDefault() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Setting_Authentication_Track_Template_FList_rdoUseDefault", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' Friend scope limits this text to code in the same assembly. The same holds for every
        ''' property in this module, since each one is declared Friend.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Setting_Authentication_Track_Template_FList_rdoUseDefault_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Setting_Authentication_Track_Template_FList_rdoUseDefault_ToolTip", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' This key is a sibling of rdoUseDefault, and the two differ only after rdoUse. When a
        ''' getter is copied to make a new one, both the property name and the literal must be
        ''' changed, or the copy keeps returning the original text.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Setting_Authentication_Track_Template_FList_rdoUseTemplate() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Setting_Authentication_Track_Template_FList_rdoUseTemplate", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' Pairs with the caption above by the _ToolTip rule. It is the last key here with the
        ''' Template_FList prefix; the User_ families start next.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Setting_Authentication_Track_Template_FList_rdoUseTemplate_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Setting_Authentication_Track_Template_FList_rdoUseTemplate_ToolTip", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' From here the keys carry the User_FCounterClear segment. This key stops at the form
        ''' segment and has no _ToolTip property alongside it, but it is looked up in exactly the
        ''' same way.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Setting_Authentication_User_FCounterClear() As String
            Get
                ' The culture argument is the module-level resourceCulture, not a parameter, so
                ' every caller gets text for the same culture. This property offers no way to ask
                ' for another culture.
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Setting_Authentication_User_FCounterClear", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' This group-box caption has no _ToolTip partner. The entries nested under it extend this
        ''' key by one more segment, such as _rdoAllClear_Acs below.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Setting_Authentication_User_FCounterClear_grpClearTarget() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Setting_Authentication_User_FCounterClear_grpClearTarget", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' The key is the group key above plus _rdoAllClear_Acs. Each level of the key path is
        ''' joined by a single underscore, in order from form to group to control.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Setting_Authentication_User_FCounterClear_grpClearTarget_rdoAllClear_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Setting_Authentication_User_FCounterClear_grpClearTarget_rdoAllClear_Acs", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' Tooltip for the all-clear option, built as the caption key above plus _ToolTip. The _Acs
        ''' part stays in the middle of the key, before the suffix.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Setting_Authentication_User_FCounterClear_grpClearTarget_rdoAllClear_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Setting_Authentication_User_FCounterClear_grpClearTarget_rdoAllClear_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' This is the second option in the same group. Its key differs from the one above only in
        ''' AllClear versus SelectClear, so the two literals must stay distinct for each to reach
        ''' its own entry.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Setting_Authentication_User_FCounterClear_grpClearTarget_rdoSelectClear_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Setting_Authentication_User_FCounterClear_grpClearTarget_rdoSelectClear_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Setting_Authentication_User_FCounterClear_grpClearTarget_rdoSelectClear_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Setting_Authentication_User_FCounterClear_grpClearTarget_rdoSelectClear_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' Label keys sit directly under the form segment, not under a group, so their path has no
        ''' grp part. This label has a _ToolTip sibling just below.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Setting_Authentication_User_FCounterClear_lblCounterClear() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Setting_Authentication_User_FCounterClear_lblCounterClear", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Setting_Authentication_User_FCounterClear_lblCounterClear_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Setting_Authentication_User_FCounterClear_lblCounterClear_ToolTip", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' This form's button captions sit under pnlButtons, while the Template_FList ones use
        ''' Panel1 and User_FEdit uses pnlFooter. Each literal must carry the panel segment of its
        ''' own form.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Setting_Authentication_User_FCounterClear_pnlButtons_btnCancel() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Setting_Authentication_User_FCounterClear_pnlButtons_btnCancel", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Setting_Authentication_User_FCounterClear_pnlButtons_btnCancel_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Setting_Authentication_User_FCounterClear_pnlButtons_btnCancel_ToolTip", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' The property call and the key literal are independent. If the literal named another
        ''' existing key, this getter would return that entry's text and raise no error.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Setting_Authentication_User_FCounterClear_pnlButtons_btnOK() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Setting_Authentication_User_FCounterClear_pnlButtons_btnOK", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Setting_Authentication_User_FCounterClear_pnlButtons_btnOK_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Setting_Authentication_User_FCounterClear_pnlButtons_btnOK_ToolTip", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' The help-link caption and its tooltip end the User_FCounterClear family. The same
        ''' pnlButtons set of Cancel, OK and help keys appears again under User_FCounterLimit
        ''' further down.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Setting_Authentication_User_FCounterClear_pnlButtons_lnkHelp() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Setting_Authentication_User_FCounterClear_pnlButtons_lnkHelp", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Setting_Authentication_User_FCounterClear_pnlButtons_lnkHelp_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Setting_Authentication_User_FCounterClear_pnlButtons_lnkHelp_ToolTip", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' Start of the User_FCounterLimit family. This key names only the form and has no _ToolTip
        ''' property, like the form-level keys of the other families.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Setting_Authentication_User_FCounterLimit() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Setting_Authentication_User_FCounterLimit", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' The check-box key lies directly under the form segment, not inside a group. Its path is
        ''' the form key above plus _chkForceUpdateSetting_Acs.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Setting_Authentication_User_FCounterLimit_chkForceUpdateSetting_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Setting_Authentication_User_FCounterLimit_chkForceUpdateSetting_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Setting_Authentication_User_FCounterLimit_chkForceUpdateSetting_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Setting_Authentication_User_FCounterLimit_chkForceUpdateSetting_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' Group caption for the three limit check boxes and three max-length labels that follow.
        ''' Each of their keys begins with this literal and adds one more segment.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Setting_Authentication_User_FCounterLimit_grpAddValue() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Setting_Authentication_User_FCounterLimit_grpAddValue", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' First of three parallel check-box entries that differ only in Bw, Color or Total. A new
        ''' entry of this kind would take the same shape, with a caption key and a _ToolTip key.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Setting_Authentication_User_FCounterLimit_grpAddValue_chkLimitBw_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Setting_Authentication_User_FCounterLimit_grpAddValue_chkLimitBw_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Setting_Authentication_User_FCounterLimit_grpAddValue_chkLimitBw_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Setting_Authentication_User_FCounterLimit_grpAddValue_chkLimitBw_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' Middle entry of the Bw, Color, Total set. Its literal differs from the entry above only
        ''' in Color, so a copy-and-edit slip here would return the wrong option's text without any
        ''' error.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Setting_Authentication_User_FCounterLimit_grpAddValue_chkLimitColor_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Setting_Authentication_User_FCounterLimit_grpAddValue_chkLimitColor_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Setting_Authentication_User_FCounterLimit_grpAddValue_chkLimitColor_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Setting_Authentication_User_FCounterLimit_grpAddValue_chkLimitColor_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' Last check box of the three. Like the other two, it ends in _Acs before any _ToolTip
        ''' suffix is added.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Setting_Authentication_User_FCounterLimit_grpAddValue_chkLimitTotal_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Setting_Authentication_User_FCounterLimit_grpAddValue_chkLimitTotal_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Setting_Authentication_User_FCounterLimit_grpAddValue_chkLimitTotal_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Setting_Authentication_User_FCounterLimit_grpAddValue_chkLimitTotal_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' The max-length labels follow the check boxes above in the same Bw, Color, Total order.
        ''' The literal swaps chk for lbl, appends MaxLength and drops _Acs; for example,
        ''' chkLimitBw_Acs becomes lblLimitBwMaxLength.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Setting_Authentication_User_FCounterLimit_grpAddValue_lblLimitBwMaxLength() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Setting_Authentication_User_FCounterLimit_grpAddValue_lblLimitBwMaxLength", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Setting_Authentication_User_FCounterLimit_grpAddValue_lblLimitBwMaxLength_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Setting_Authentication_User_FCounterLimit_grpAddValue_lblLimitBwMaxLength_ToolTip", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' Tooltip keys for these labels add _ToolTip directly after MaxLength, since these keys
        ''' have no _Acs part.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Setting_Authentication_User_FCounterLimit_grpAddValue_lblLimitColorMaxLength() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Setting_Authentication_User_FCounterLimit_grpAddValue_lblLimitColorMaxLength", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Setting_Authentication_User_FCounterLimit_grpAddValue_lblLimitColorMaxLength_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Setting_Authentication_User_FCounterLimit_grpAddValue_lblLimitColorMaxLength_ToolTip", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' Last of the three label captions. Counting its tooltip below, the grpAddValue group has
        ''' twelve keys after its own: six captions and six tooltips.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Setting_Authentication_User_FCounterLimit_grpAddValue_lblLimitTotalMaxLength() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Setting_Authentication_User_FCounterLimit_grpAddValue_lblLimitTotalMaxLength", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Setting_Authentication_User_FCounterLimit_grpAddValue_lblLimitTotalMaxLength_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Setting_Authentication_User_FCounterLimit_grpAddValue_lblLimitTotalMaxLength_ToolTip", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' This group key ends in _No, and the two radio entries below extend it by one more
        ''' segment. That _No part must stay in their literals too.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Setting_Authentication_User_FCounterLimit_grpLmtTarget_No() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Setting_Authentication_User_FCounterLimit_grpLmtTarget_No", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' The key is the _No group key plus _rdoAllLimit_Acs. It has the same shape as
        ''' rdoAllClear_Acs under User_FCounterClear, but it sits under a different form and group,
        ''' so it is a separate entry.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Setting_Authentication_User_FCounterLimit_grpLmtTarget_No_rdoAllLimit_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Setting_Authentication_User_FCounterLimit_grpLmtTarget_No_rdoAllLimit_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Setting_Authentication_User_FCounterLimit_grpLmtTarget_No_rdoAllLimit_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Setting_Authentication_User_FCounterLimit_grpLmtTarget_No_rdoAllLimit_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' The selective option pairs with the all-limit one above. Both literals carry the same
        ''' prefix, including _No.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Setting_Authentication_User_FCounterLimit_grpLmtTarget_No_rdoSelectLimit_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Setting_Authentication_User_FCounterLimit_grpLmtTarget_No_rdoSelectLimit_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Setting_Authentication_User_FCounterLimit_grpLmtTarget_No_rdoSelectLimit_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Setting_Authentication_User_FCounterLimit_grpLmtTarget_No_rdoSelectLimit_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' Another group with a caption but no tooltip of its own. Its two radio entries below are
        ''' told apart by AddToCounter and AddToLimit.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Setting_Authentication_User_FCounterLimit_grpSetMethod() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Setting_Authentication_User_FCounterLimit_grpSetMethod", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Setting_Authentication_User_FCounterLimit_grpSetMethod_rdoAddToCounter_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Setting_Authentication_User_FCounterLimit_grpSetMethod_rdoAddToCounter_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Setting_Authentication_User_FCounterLimit_grpSetMethod_rdoAddToCounter_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Setting_Authentication_User_FCounterLimit_grpSetMethod_rdoAddToCounter_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' The sibling of AddToCounter under the same group. Only the word after rdoAddTo differs
        ''' between the two keys.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Setting_Authentication_User_FCounterLimit_grpSetMethod_rdoAddToLimit_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Setting_Authentication_User_FCounterLimit_grpSetMethod_rdoAddToLimit_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Setting_Authentication_User_FCounterLimit_grpSetMethod_rdoAddToLimit_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Setting_Authentication_User_FCounterLimit_grpSetMethod_rdoAddToLimit_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' This label key sits directly under the form and ends in _No, like the limit-target
        ''' group. Its tooltip key appends _ToolTip after the _No, not before it.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Setting_Authentication_User_FCounterLimit_lblCntLmtSetting_No() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Setting_Authentication_User_FCounterLimit_lblCntLmtSetting_No", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Setting_Authentication_User_FCounterLimit_lblCntLmtSetting_No_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Setting_Authentication_User_FCounterLimit_lblCntLmtSetting_No_ToolTip", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' Same pnlButtons layout as under User_FCounterClear, but with a different form segment.
        ''' These are therefore separate resource entries and may hold different text.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Setting_Authentication_User_FCounterLimit_pnlButtons_btnCancel() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Setting_Authentication_User_FCounterLimit_pnlButtons_btnCancel", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Setting_Authentication_User_FCounterLimit_pnlButtons_btnCancel_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Setting_Authentication_User_FCounterLimit_pnlButtons_btnCancel_ToolTip", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' Despite matching the OK button key of the other counter form in every segment but the
        ''' form name, this key is looked up on its own.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Setting_Authentication_User_FCounterLimit_pnlButtons_btnOK() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Setting_Authentication_User_FCounterLimit_pnlButtons_btnOK", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Setting_Authentication_User_FCounterLimit_pnlButtons_btnOK_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Setting_Authentication_User_FCounterLimit_pnlButtons_btnOK_ToolTip", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' The help link closes the User_FCounterLimit family. Its tooltip key follows the same
        ''' suffix rule.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Setting_Authentication_User_FCounterLimit_pnlButtons_lnkHelp() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Setting_Authentication_User_FCounterLimit_pnlButtons_lnkHelp", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Setting_Authentication_User_FCounterLimit_pnlButtons_lnkHelp_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Setting_Authentication_User_FCounterLimit_pnlButtons_lnkHelp_ToolTip", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' Start of the User_FEdit family. The form-level key comes first, followed by entries
        ''' nested under cmbTrackName ahead of their check-box or label segment.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Setting_Authentication_User_FEdit() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Setting_Authentication_User_FEdit", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' This key is nested two levels below the form: it is the form key plus
        ''' _cmbTrackName_chkEdit_Acs.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Setting_Authentication_User_FEdit_cmbTrackName_chkEdit_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Setting_Authentication_User_FEdit_cmbTrackName_chkEdit_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Setting_Authentication_User_FEdit_cmbTrackName_chkEdit_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Setting_Authentication_User_FEdit_cmbTrackName_chkEdit_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' The label under the same combo segment keeps the _Acs ending, so its tooltip key below
        ''' ends in _Acs_ToolTip.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Setting_Authentication_User_FEdit_cmbTrackName_lblTitle_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Setting_Authentication_User_FEdit_cmbTrackName_lblTitle_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Setting_Authentication_User_FEdit_cmbTrackName_lblTitle_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Setting_Authentication_User_FEdit_cmbTrackName_lblTitle_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' This is the only lbl key here without a _ToolTip property. Unlike lblUserName_Acs below,
        ''' a caller wanting a tooltip for this label has nothing in this module to read.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Setting_Authentication_User_FEdit_lblServerName() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Setting_Authentication_User_FEdit_lblServerName", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' This label sits directly under the form, so its key skips the cmbTrackName segment used
        ''' by the two entries above.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Setting_Authentication_User_FEdit_lblUserName_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Setting_Authentication_User_FEdit_lblUserName_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Setting_Authentication_User_FEdit_lblUserName_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Setting_Authentication_User_FEdit_lblUserName_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' This form's buttons sit under pnlFooter. They follow the same caption-then-tooltip
        ''' pattern as the pnlButtons entries of the counter forms.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Setting_Authentication_User_FEdit_pnlFooter_btnCancel() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Setting_Authentication_User_FEdit_pnlFooter_btnCancel", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Setting_Authentication_User_FEdit_pnlFooter_btnCancel_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Setting_Authentication_User_FEdit_pnlFooter_btnCancel_ToolTip", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' The OK button key mirrors btnCancel above, with only the last segment changed.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Setting_Authentication_User_FEdit_pnlFooter_btnOK() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Setting_Authentication_User_FEdit_pnlFooter_btnOK", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' Final entry: the caption key plus _ToolTip, as with every tooltip key here. New keys for
        ''' this form would be added in the same paired way, with property name and literal kept
        ''' identical.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Setting_Authentication_User_FEdit_pnlFooter_btnOK_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Setting_Authentication_User_FEdit_pnlFooter_btnOK_ToolTip", resourceCulture)
            End Get
        End Property
    End Module

End Namespace
