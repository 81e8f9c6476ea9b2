' Supplies read-only text for authentication settings screens, one string property per resource
' key. Each property asks the module's shared ResourceManager for a fixed key under the shared
' resourceCulture. No property keeps state of its own, so every read is a fresh lookup that
' follows the current value of resourceCulture. The result is whatever GetString yields, which is
' Nothing when no resource level holds the key. Each property name matches its key character for
' character, which is the rule that keeps code names and resource entries in step. Most keys come
' in pairs, a base entry plus the same key with _ToolTip appended, and the properties run in
' ascending ordinal key order.
Namespace My.Resources

    Partial Friend Module Resources

        ''' <summary>
        ''' The key and the property name match character for character. Renaming only one side
        ''' still compiles, but the lookup then searches for a key that may not exist and returns
        ''' Nothing instead of raising an error.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Authentication_Track_FEdit_txtPassword_lblTitle_Acs_ToolTip() As String
            Get
                ' Both pieces are constants joined with &, so the compiler folds them into one
                ' key. For example "..._FEdit_t" & "xtPassword_lblTitle_Acs_ToolTip" becomes
                ' "..._FEdit_txtPassword_lblTitle_Acs_ToolTip". The split point has no meaning,
                ' but a stray space at either edge would change the key.
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Authentication_Track_FEdit_t" &
                        "xtPassword_lblTitle_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' The next property reads this same key with _ToolTip appended. Renaming the base entry in
        ''' the resources therefore means renaming the tooltip entry and both properties together,
        ''' or one of them stops resolving.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Authentication_Track_FEdit_txtPassword_txtData_lblSupplement() As String
            Get
                ' resourceCulture is passed on every call rather than captured once. If that
                ' shared value changes between two reads, the second read returns text for the new
                ' culture.
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Authentication_Track_FEdit_t" &
                        "xtPassword_txtData_lblSupplement", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' This is the tooltip partner of the txtPassword_txtData_lblSupplement property above. Its
        ''' only difference is the _ToolTip suffix, both in the name and in the key.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Authentication_Track_FEdit_txtPassword_txtData_lblSupplement_ToolTip() As String
            Get
                ' Nothing is cached here. Each Get calls GetString again, so reading this property
                ' repeatedly in a loop repeats the resource lookup every time.
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Authentication_Track_FEdit_t" &
                        "xtPassword_txtData_lblSupplement_ToolTip", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' The txtTrackInfo entries start here. Like every property in this module it is ReadOnly
        ''' with no setter, so its text can change only through the resource data or
        ''' resourceCulture, never through assignment.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Authentication_Track_FEdit_txtTrackInfo_chkEdit_Acs() As String
            Get
                ' When the requested culture has no entry for this key, ResourceManager falls back
                ' through parent cultures to the neutral resources. GetString returns Nothing only
                ' when no level in that chain has the key.
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Authentication_Track_FEdit_t" &
                        "xtTrackInfo_chkEdit_Acs", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' The key is the chkEdit_Acs key above with _ToolTip appended. Because the two are
        ''' separate entries, each culture can give the tooltip text that differs from the base
        ''' text.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Authentication_Track_FEdit_txtTrackInfo_chkEdit_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Authentication_Track_FEdit_t" &
                        "xtTrackInfo_chkEdit_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' This entry follows chkEdit_Acs because keys run in ordinal order ('c' before 'l'). The
        ''' lookup itself does not depend on this order, so a property placed out of sequence still
        ''' works.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Authentication_Track_FEdit_txtTrackInfo_lblTitle_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Authentication_Track_FEdit_t" &
                        "xtTrackInfo_lblTitle_Acs", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' This is the tooltip partner of txtTrackInfo_lblTitle_Acs. Like the other _ToolTip keys,
        ''' it resolves independently and can yield Nothing even when its base key resolves.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Authentication_Track_FEdit_txtTrackInfo_lblTitle_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Authentication_Track_FEdit_t" &
                        "xtTrackInfo_lblTitle_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' txtData_lblSupplement sorts after lblTitle_Acs since 't' follows 'l'. It mirrors the
        ''' txtPassword_txtData_lblSupplement entry under a different stem, so the two never share
        ''' text.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Authentication_Track_FEdit_txtTrackInfo_txtData_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Authentication_Track_FEdit_t" &
                        "xtTrackInfo_txtData_lblSupplement", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' The suffix is appended inside the second literal, so the split after "_FEdit_t" stays
        ''' the same as in its base property above.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Authentication_Track_FEdit_txtTrackInfo_txtData_lblSupplement_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Authentication_Track_FEdit_t" &
                        "xtTrackInfo_txtData_lblSupplement_ToolTip", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' The txtTrackName stem holds only this lblSupplement pair. Its keys differ from the
        ''' txtTrackInfo keys only after "txtTrack", so a text search for that stem finds both sets.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Authentication_Track_FEdit_txtTrackName_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Authentication_Track_FEdit_t" &
                        "xtTrackName_lblSupplement", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' This is the tooltip partner of txtTrackName_lblSupplement. Its key is the base key plus
        ''' _ToolTip, under the same culture rules as every other lookup here.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Authentication_Track_FEdit_txtTrackName_lblSupplement_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Authentication_Track_FEdit_t" &
                        "xtTrackName_lblSupplement_ToolTip", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' This key ends at _FList with no further segment, and no _ToolTip property follows it,
        ''' unlike most entries in this module.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Authentication_Track_Template_FList() As String
            Get
                ' Here the split falls exactly on an underscore: "..._Template" & "_FList" gives
                ' "..._Template_FList". Dropping the leading underscore of the second literal
                ' would look up a different key without any compile error.
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Authentication_Track_Template" &
                        "_FList", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' lblExplain is the first member key under Template_FList. It and its tooltip are kept as
        ''' two entries so the wording can differ.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Authentication_Track_Template_FList_lblExplain() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Authentication_Track_Template" &
                        "_FList_lblExplain", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' The key is the lblExplain key with _ToolTip appended, joined across the same split after
        ''' "_Template".
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Authentication_Track_Template_FList_lblExplain_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Authentication_Track_Template" &
                        "_FList_lblExplain_ToolTip", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' Six properties share the "_FList_Panel1_" segment: btnCancel, btnOK and lnkHelp, each
        ''' with its tooltip pair. Edits to these keys must keep that segment intact.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Authentication_Track_Template_FList_Panel1_btnCancel() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Authentication_Track_Template" &
                        "_FList_Panel1_btnCancel", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' Tooltip for the Panel1 btnCancel key. It resolves separately from its base entry, so
        ''' either one can be present without the other.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Authentication_Track_Template_FList_Panel1_btnCancel_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Authentication_Track_Template" &
                        "_FList_Panel1_btnCancel_ToolTip", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' btnOK comes after btnCancel because ordinal order puts 'C' before 'O'.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Authentication_Track_Template_FList_Panel1_btnOK() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Authentication_Track_Template" &
                        "_FList_Panel1_btnOK", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' This is the btnOK tooltip under the Template_FList Panel1 segment. The Template_FList
        ''' Panel1 and FCounterClear pnlButtons sets use different keys, so changing one never
        ''' alters the other.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Authentication_Track_Template_FList_Panel1_btnOK_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Authentication_Track_Template" &
                        "_FList_Panel1_btnOK_ToolTip", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' lnkHelp sorts last among the Panel1 members ('l' after 'b'). Its text comes from the
        ''' same shared culture as the buttons beside it.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Authentication_Track_Template_FList_Panel1_lnkHelp() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Authentication_Track_Template" &
                        "_FList_Panel1_lnkHelp", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' This is the tooltip pair for lnkHelp under Template_FList Panel1. It follows the same
        ''' name-equals-key rule as every property here.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Authentication_Track_Template_FList_Panel1_lnkHelp_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Authentication_Track_Template" &
                        "_FList_Panel1_lnkHelp_ToolTip", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' rdoUseDefault and rdoUseTemplate are separate keys, each with its own tooltip. This lets
        ''' each culture word the two options independently.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Authentication_Track_Template_FList_rdoUseDefault() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Authentication_Track_Template" &
                        "_FList_rdoUseDefault", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' Tooltip for rdoUseDefault. The key is the base key with _ToolTip appended after the
        ''' "_FList_" segment.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Authentication_Track_Template_FList_rdoUseDefault_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Authentication_Track_Template" &
                        "_FList_rdoUseDefault_ToolTip", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' The rdoUseTemplate key sorts after rdoUseDefault since 'T' follows 'D' at the first
        ''' differing character.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Authentication_Track_Template_FList_rdoUseTemplate() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Authentication_Track_Template" &
                        "_FList_rdoUseTemplate", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' This is the last Template_FList entry. Every key from here to the end uses the User_
        ''' stem instead of Track_.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Authentication_Track_Template_FList_rdoUseTemplate_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Authentication_Track_Template" &
                        "_FList_rdoUseTemplate_ToolTip", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' The FCounterClear entries start here. This key ends at FCounterClear itself and has no
        ''' _ToolTip partner.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Authentication_User_FCounterClear() As String
            Get
                ' The split falls inside a word: "..._FCounterCl" & "ear" becomes
                ' "..._FCounterClear". This is harmless, because the constants are joined before
                ' the lookup ever runs.
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Authentication_User_FCounterCl" &
                        "ear", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' grpClearTarget is a key segment that nests two rdo entries below it. This key itself has
        ''' no tooltip property.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Authentication_User_FCounterClear_grpClearTarget() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Authentication_User_FCounterCl" &
                        "ear_grpClearTarget", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' rdoAllClear_Acs extends the grpClearTarget key path. Removing or renaming that parent
        ''' segment in the resources breaks this key and the three after it.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Authentication_User_FCounterClear_grpClearTarget_rdoAllClear_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Authentication_User_FCounterCl" &
                        "ear_grpClearTarget_rdoAllClear_Acs", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' Tooltip for rdoAllClear_Acs. It uses the same mid-word split after "FCounterCl" as its
        ''' base property.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Authentication_User_FCounterClear_grpClearTarget_rdoAllClear_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Authentication_User_FCounterCl" &
                        "ear_grpClearTarget_rdoAllClear_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' rdoSelectClear_Acs sorts after rdoAllClear_Acs ('S' after 'A'). The two are separate
        ''' entries, so each can carry different text.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Authentication_User_FCounterClear_grpClearTarget_rdoSelectClear_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Authentication_User_FCounterCl" &
                        "ear_grpClearTarget_rdoSelectClear_Acs", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' This is the tooltip pair of rdoSelectClear_Acs. It is the last key under grpClearTarget.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Authentication_User_FCounterClear_grpClearTarget_rdoSelectClear_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Authentication_User_FCounterCl" &
                        "ear_grpClearTarget_rdoSelectClear_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' The lblCounterClear key sits directly under FCounterClear rather than under
        ''' grpClearTarget. Its path is therefore shorter than the rdo keys above.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Authentication_User_FCounterClear_lblCounterClear() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Authentication_User_FCounterCl" &
                        "ear_lblCounterClear", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' Tooltip for lblCounterClear. It is resolved with the same resourceCulture as the rest of
        ''' this set.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Authentication_User_FCounterClear_lblCounterClear_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Authentication_User_FCounterCl" &
                        "ear_lblCounterClear_ToolTip", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' pnlButtons reuses the member names btnCancel, btnOK and lnkHelp from the Template_FList
        ''' Panel1 set. Its keys are distinct, so changing OK text on both screens means editing
        ''' both entries.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Authentication_User_FCounterClear_pnlButtons_btnCancel() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Authentication_User_FCounterCl" &
                        "ear_pnlButtons_btnCancel", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' This is the tooltip pair for pnlButtons_btnCancel under FCounterClear.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Authentication_User_FCounterClear_pnlButtons_btnCancel_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Authentication_User_FCounterCl" &
                        "ear_pnlButtons_btnCancel_ToolTip", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' btnOK follows btnCancel by ordinal order, as in the Panel1 set.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Authentication_User_FCounterClear_pnlButtons_btnOK() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Authentication_User_FCounterCl" &
                        "ear_pnlButtons_btnOK", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' Tooltip for pnlButtons_btnOK. Its key repeats the full FCounterClear path before the
        ''' button segment.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Authentication_User_FCounterClear_pnlButtons_btnOK_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Authentication_User_FCounterCl" &
                        "ear_pnlButtons_btnOK_ToolTip", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' lnkHelp is the last pnlButtons member under FCounterClear.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Authentication_User_FCounterClear_pnlButtons_lnkHelp() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Authentication_User_FCounterCl" &
                        "ear_pnlButtons_lnkHelp", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' This closes the FCounterClear set. The keys that follow switch to the FCounterLimit
        ''' stem.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Authentication_User_FCounterClear_pnlButtons_lnkHelp_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Authentication_User_FCounterCl" &
                        "ear_pnlButtons_lnkHelp_ToolTip", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' The FCounterLimit entries start here with a key that has no tooltip partner. The split
        ''' "...FCounterLi" &amp; "mit" rebuilds the full "FCounterLimit" segment.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Authentication_User_FCounterLimit() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Authentication_User_FCounterLi" &
                        "mit", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' chkForceUpdateSetting_Acs sits directly under FCounterLimit. It sorts before grpAddValue
        ''' because 'c' precedes 'g'.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Authentication_User_FCounterLimit_chkForceUpdateSetting_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Authentication_User_FCounterLi" &
                        "mit_chkForceUpdateSetting_Acs", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' This is the tooltip pair for chkForceUpdateSetting_Acs. It uses the same FCounterLimit
        ''' split as its base.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Authentication_User_FCounterLimit_chkForceUpdateSetting_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Authentication_User_FCounterLi" &
                        "mit_chkForceUpdateSetting_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' grpAddValue has no tooltip of its own. It prefixes three chk pairs and three lbl pairs
        ''' that follow.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Authentication_User_FCounterLimit_grpAddValue() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Authentication_User_FCounterLi" &
                        "mit_grpAddValue", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' chkLimitBw_Acs is the first of the three chkLimit keys. They run Bw, Color, Total in
        ''' ordinal order.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Authentication_User_FCounterLimit_grpAddValue_chkLimitBw_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Authentication_User_FCounterLi" &
                        "mit_grpAddValue_chkLimitBw_Acs", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' Tooltip for chkLimitBw_Acs under grpAddValue.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Authentication_User_FCounterLimit_grpAddValue_chkLimitBw_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Authentication_User_FCounterLi" &
                        "mit_grpAddValue_chkLimitBw_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' chkLimitColor_Acs shares the grpAddValue prefix. Renaming that segment in the resources
        ''' would need all twelve grpAddValue properties renamed with it.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Authentication_User_FCounterLimit_grpAddValue_chkLimitColor_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Authentication_User_FCounterLi" &
                        "mit_grpAddValue_chkLimitColor_Acs", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' This is the tooltip pair for chkLimitColor_Acs.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Authentication_User_FCounterLimit_grpAddValue_chkLimitColor_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Authentication_User_FCounterLi" &
                        "mit_grpAddValue_chkLimitColor_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' chkLimitTotal_Acs is the last chk key under grpAddValue.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Authentication_User_FCounterLimit_grpAddValue_chkLimitTotal_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Authentication_User_FCounterLi" &
                        "mit_grpAddValue_chkLimitTotal_Acs", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' Tooltip for chkLimitTotal_Acs. After it, the lbl keys begin, since 'l' sorts after 'c'.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Authentication_User_FCounterLimit_grpAddValue_chkLimitTotal_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Authentication_User_FCounterLi" &
                        "mit_grpAddValue_chkLimitTotal_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' lblLimitBwMaxLength pairs by name with chkLimitBw_Acs above. The two are still separate
        ''' keys with no link in code.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Authentication_User_FCounterLimit_grpAddValue_lblLimitBwMaxLength() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Authentication_User_FCounterLi" &
                        "mit_grpAddValue_lblLimitBwMaxLength", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' This is the tooltip pair for lblLimitBwMaxLength.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Authentication_User_FCounterLimit_grpAddValue_lblLimitBwMaxLength_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Authentication_User_FCounterLi" &
                        "mit_grpAddValue_lblLimitBwMaxLength_ToolTip", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' lblLimitColorMaxLength follows the same Bw, Color, Total order as the chk keys.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Authentication_User_FCounterLimit_grpAddValue_lblLimitColorMaxLength() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Authentication_User_FCounterLi" &
                        "mit_grpAddValue_lblLimitColorMaxLength", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' Tooltip for lblLimitColorMaxLength under grpAddValue.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Authentication_User_FCounterLimit_grpAddValue_lblLimitColorMaxLength_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Authentication_User_FCounterLi" &
                        "mit_grpAddValue_lblLimitColorMaxLength_ToolTip", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' lblLimitTotalMaxLength is the last grpAddValue member key.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Authentication_User_FCounterLimit_grpAddValue_lblLimitTotalMaxLength() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Authentication_User_FCounterLi" &
                        "mit_grpAddValue_lblLimitTotalMaxLength", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' This is the tooltip pair for lblLimitTotalMaxLength. It ends the grpAddValue entries.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Authentication_User_FCounterLimit_grpAddValue_lblLimitTotalMaxLength_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Authentication_User_FCounterLi" &
                        "mit_grpAddValue_lblLimitTotalMaxLength_ToolTip", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' The _No suffix is part of this key, and the property name keeps it too. Dropping it from
        ''' either side alone breaks the match.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Authentication_User_FCounterLimit_grpLmtTarget_No() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Authentication_User_FCounterLi" &
                        "mit_grpLmtTarget_No", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' rdoAllLimit_Acs is nested under grpLmtTarget_No, so its key carries that _No segment in
        ''' the middle of the path.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Authentication_User_FCounterLimit_grpLmtTarget_No_rdoAllLimit_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Authentication_User_FCounterLi" &
                        "mit_grpLmtTarget_No_rdoAllLimit_Acs", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' This is the tooltip pair for rdoAllLimit_Acs.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Authentication_User_FCounterLimit_grpLmtTarget_No_rdoAllLimit_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Authentication_User_FCounterLi" &
                        "mit_grpLmtTarget_No_rdoAllLimit_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' rdoSelectLimit_Acs sorts after rdoAllLimit_Acs, matching the All/Select order of the
        ''' FCounterClear rdo keys.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Authentication_User_FCounterLimit_grpLmtTarget_No_rdoSelectLimit_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Authentication_User_FCounterLi" &
                        "mit_grpLmtTarget_No_rdoSelectLimit_Acs", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' Tooltip for rdoSelectLimit_Acs. It is the last key under grpLmtTarget_No.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Authentication_User_FCounterLimit_grpLmtTarget_No_rdoSelectLimit_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Authentication_User_FCounterLi" &
                        "mit_grpLmtTarget_No_rdoSelectLimit_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' grpSetMethod has no tooltip property. It prefixes the rdoAddToCounter and rdoAddToLimit
        ''' pairs.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Authentication_User_FCounterLimit_grpSetMethod() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Authentication_User_FCounterLi" &
                        "mit_grpSetMethod", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' rdoAddToCounter_Acs sorts before rdoAddToLimit_Acs since 'C' precedes 'L'.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Authentication_User_FCounterLimit_grpSetMethod_rdoAddToCounter_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Authentication_User_FCounterLi" &
                        "mit_grpSetMethod_rdoAddToCounter_Acs", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' This is the tooltip pair for rdoAddToCounter_Acs under grpSetMethod.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Authentication_User_FCounterLimit_grpSetMethod_rdoAddToCounter_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Authentication_User_FCounterLi" &
                        "mit_grpSetMethod_rdoAddToCounter_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' rdoAddToLimit_Acs is the second option key under grpSetMethod.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Authentication_User_FCounterLimit_grpSetMethod_rdoAddToLimit_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Authentication_User_FCounterLi" &
                        "mit_grpSetMethod_rdoAddToLimit_Acs", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' Tooltip for rdoAddToLimit_Acs.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Authentication_User_FCounterLimit_grpSetMethod_rdoAddToLimit_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Authentication_User_FCounterLi" &
                        "mit_grpSetMethod_rdoAddToLimit_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' lblCntLmtSetting_No sits directly under FCounterLimit and, like grpLmtTarget_No, carries
        ''' _No as part of its key.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Authentication_User_FCounterLimit_lblCntLmtSetting_No() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Authentication_User_FCounterLi" &
                        "mit_lblCntLmtSetting_No", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' This is the tooltip pair for lblCntLmtSetting_No.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Authentication_User_FCounterLimit_lblCntLmtSetting_No_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Authentication_User_FCounterLi" &
                        "mit_lblCntLmtSetting_No_ToolTip", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' This is the last property in the module. It reads the FCounterLimit pnlButtons_btnCancel
        ''' key, and no _ToolTip property follows it here.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Authentication_User_FCounterLimit_pnlButtons_btnCancel() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Authentication_User_FCounterLi" &
                        "mit_pnlButtons_btnCancel", resourceCulture)
            End Get
        End Property

    End Module
End Namespace
