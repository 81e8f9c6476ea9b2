' Supplies the caption and tooltip text for the controls of two forms, whose keys share the
' prefixes ending in FCounterLimit and FEdit, as read-only string properties of a VB module, so
' callers can write My.Resources.<name> without naming the module. Every getter works the same
' way. It hands a literal key, spelled exactly like its own property name, together with the
' shared resourceCulture field to the shared ResourceManager, and returns whatever GetString
' yields. Nothing is cached in these getters, so each read is a fresh lookup and the properties
' need no call order among themselves. Most text keys have a partner ending in _ToolTip, which is
' read through a separate property.
Namespace My.Resources

    ''' <summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    ''' </summary>
    Partial Friend Module Resources

        ''' <summary>
        ''' The string literal passed to GetString selects the resource, not the property name. The
        ''' two are equal here, so renaming only this property leaves the lookup intact. Editing
        ''' only the literal makes it look up a different entry. Matching is case-sensitive unless
        ''' the manager's IgnoreCase is set.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_User_FCounterLimit_grpSetMethod_rdoAddToCounter_Acs() As String
            Get
                ' When resourceCulture is Nothing, GetString uses the current thread's
                ' CurrentUICulture. For a UI culture of fr-FR it tries the fr-FR resources, then
                ' fr, then the neutral resources, and returns the first match. A caption missing
                ' from a translation therefore shows the neutral text without any error.
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_User_FCounterLimit_grpSetMethod_rdoAddToCounter_Acs", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' This key is paired with the previous one only by its _ToolTip suffix. The two are
        ''' separate entries, so adding or translating one does not supply the other. A missing
        ''' tooltip entry comes back as Nothing even while its caption still resolves.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_User_FCounterLimit_grpSetMethod_rdoAddToCounter_Acs_ToolTip() As String
            Get
                ' GetString returns Nothing when no culture in the fallback chain holds this key.
                ' It throws MissingManifestResourceException when no usable resource set can be
                ' found at all, and InvalidOperationException when the entry exists but is not a
                ' string.
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_User_FCounterLimit_grpSetMethod_rdoAddToCounter_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' This key shares the grpSetMethod segment with the AddToCounter keys, but each key is
        ''' resolved on its own through the fallback chain. If a translation covers only some of
        ''' these sibling radio-button entries, the captions on one group can come from different
        ''' cultures.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_User_FCounterLimit_grpSetMethod_rdoAddToLimit_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_User_FCounterLimit_grpSetMethod_rdoAddToLimit_Acs", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' The property is read-only and has no setter. Different tooltip text can only come from
        ''' changing the resource entry, because nothing in this module can override what GetString
        ''' returns.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_User_FCounterLimit_grpSetMethod_rdoAddToLimit_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_User_FCounterLimit_grpSetMethod_rdoAddToLimit_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' The getter calls GetString on every access. If resourceCulture or the thread's UI
        ''' culture changes between two reads, the second read returns text for the new culture. A
        ''' form that stored the first result keeps showing the old text until it reads the property
        ''' again.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_User_FCounterLimit_lblCntLmtSetting_No() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_User_FCounterLimit_lblCntLmtSetting_No", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' The Friend scope limits these properties to code in the same assembly. Code outside it
        ''' can only reach this text through its own ResourceManager, using this exact key.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_User_FCounterLimit_lblCntLmtSetting_No_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_User_FCounterLimit_lblCntLmtSetting_No_ToolTip", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' The FCounterLimit pnlButtons keys here and the FEdit pnlFooter keys further down are
        ''' distinct entries, even where the trailing control names match (btnCancel, btnOK,
        ''' lnkHelp). Each form's buttons can be translated separately, and editing one form's entry
        ''' leaves the other unchanged.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_User_FCounterLimit_pnlButtons_btnCancel() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_User_FCounterLimit_pnlButtons_btnCancel", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_User_FCounterLimit_pnlButtons_btnCancel_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_User_FCounterLimit_pnlButtons_btnCancel_ToolTip", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' This OK caption and the FEdit pnlFooter OK caption are looked up independently. If the
        ''' same wording is wanted on both forms, it must be entered in both resource entries and in
        ''' every culture's file.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_User_FCounterLimit_pnlButtons_btnOK() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_User_FCounterLimit_pnlButtons_btnOK", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_User_FCounterLimit_pnlButtons_btnOK_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_User_FCounterLimit_pnlButtons_btnOK_ToolTip", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' As with the other entries, a blank help-link caption can arise in two ways. The key can
        ''' be absent everywhere in the fallback chain, which gives Nothing, or the entry can exist
        ''' with empty text, which gives an empty string.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_User_FCounterLimit_pnlButtons_lnkHelp() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_User_FCounterLimit_pnlButtons_lnkHelp", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_User_FCounterLimit_pnlButtons_lnkHelp_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_User_FCounterLimit_pnlButtons_lnkHelp_ToolTip", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' This key ends at FEdit with no further segment and has no _ToolTip partner. Every key
        ''' below extends this prefix, so renaming the prefix in the resource file requires the same
        ''' change in each literal here.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_User_FEdit() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_User_FEdit", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' The segments after FEdit chain control names, here cmbTrackName and then chkEdit,
        ''' followed by the _Acs suffix. The getter passes the whole string as one opaque key, so
        ''' the segments have no structure at lookup time.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_User_FEdit_cmbTrackName_chkEdit_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_User_FEdit_cmbTrackName_chkEdit_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_User_FEdit_cmbTrackName_chkEdit_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_User_FEdit_cmbTrackName_chkEdit_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' This key differs from the one above only in its last control segment. Copying a getter
        ''' to make a new entry is safe only if both the property name and the literal are changed
        ''' together.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_User_FEdit_cmbTrackName_lblTitle_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_User_FEdit_cmbTrackName_lblTitle_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_User_FEdit_cmbTrackName_lblTitle_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_User_FEdit_cmbTrackName_lblTitle_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' lblServerName has neither a suffix nor a _ToolTip partner in this module. Code that
        ''' builds tooltip keys by appending _ToolTip to a caption key would get Nothing for this
        ''' control.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_User_FEdit_lblServerName() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_User_FEdit_lblServerName", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' lblUserName_Acs has a _ToolTip partner, whereas lblServerName just above does not. Each
        ''' control has to be checked individually for a tooltip entry.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_User_FEdit_lblUserName_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_User_FEdit_lblUserName_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_User_FEdit_lblUserName_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_User_FEdit_lblUserName_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' The FEdit footer buttons repeat the FCounterLimit button layout, with a Cancel, OK and
        ''' help-link entry each followed by a tooltip. They sit under pnlFooter instead of
        ''' pnlButtons, so a key path copied from the other form will not resolve here.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_User_FEdit_pnlFooter_btnCancel() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_User_FEdit_pnlFooter_btnCancel", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_User_FEdit_pnlFooter_btnCancel_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_User_FEdit_pnlFooter_btnCancel_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_User_FEdit_pnlFooter_btnOK() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_User_FEdit_pnlFooter_btnOK", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_User_FEdit_pnlFooter_btnOK_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_User_FEdit_pnlFooter_btnOK_ToolTip", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' lblNecessary and its tooltip appear only in the FEdit footer. The FCounterLimit button
        ''' panel has no counterpart key.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_User_FEdit_pnlFooter_lblNecessary() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_User_FEdit_pnlFooter_lblNecessary", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_User_FEdit_pnlFooter_lblNecessary_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_User_FEdit_pnlFooter_lblNecessary_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_User_FEdit_pnlFooter_lnkHelp() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_User_FEdit_pnlFooter_lnkHelp", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_User_FEdit_pnlFooter_lnkHelp_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_User_FEdit_pnlFooter_lnkHelp_ToolTip", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' The tab captions under tbFuncLimit are tabAccountStop, tabAu101, tabAu102, tabAuthData,
        ''' tabBasicInformation and tabCounterLimit. None of them has a _ToolTip partner in this
        ''' module.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabAccountStop() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabAccountStop", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' Under ctlAccountStop, chkData_Acs has a tooltip entry but chkEdit_Acs does not. The two
        ''' checkbox entries are not symmetric.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabAccountStop_ctlAccountStop_chkData_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabAccountStop_ctlAccountStop_chkData_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabAccountStop_ctlAccountStop_chkData_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabAccountStop_ctlAccountStop_chkData_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' This key has no _ToolTip partner, unlike chkEdit_Acs under cmbTrackName and under
        ''' ctlLimit.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabAccountStop_ctlAccountStop_chkEdit_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabAccountStop_ctlAccountStop_chkEdit_Acs", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' The Au101 group and the Au102 group that follows match key for key: a tab caption,
        ''' delete and load buttons with tooltips, and load and load-result labels. The Au102 group
        ''' also has a data-count label, which has no Au101 counterpart here.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabAu101() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabAu101", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' The control name repeats the group name (btnDeleteAu101 under tabAu101), so this key
        ''' contains Au101 twice. Both occurrences are part of the literal and must match the
        ''' resource entry.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabAu101_btnDeleteAu101() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabAu101_btnDeleteAu101", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabAu101_btnDeleteAu101_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabAu101_btnDeleteAu101_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabAu101_btnLoadAu101() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabAu101_btnLoadAu101", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabAu101_btnLoadAu101_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabAu101_btnLoadAu101_ToolTip", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' The load label and the load-result label below it have no tooltip entries. Only the
        ''' buttons in this group do.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabAu101_lblLoadAu101() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabAu101_lblLoadAu101", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' The result label text is fetched whole. Any values a caller inserts into it must be
        ''' handled by that caller, because this getter applies no formatting.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabAu101_lblLoadResultAu101() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabAu101_lblLoadResultAu101", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' The Au102 tab caption is independent of the Au101 caption, so the two tabs can carry
        ''' different text in each culture.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabAu102() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabAu102", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabAu102_btnDeleteAu102() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabAu102_btnDeleteAu102", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabAu102_btnDeleteAu102_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabAu102_btnDeleteAu102_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabAu102_btnLoadAu102() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabAu102_btnLoadAu102", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabAu102_btnLoadAu102_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabAu102_btnLoadAu102_ToolTip", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' This key ends in _Asc, while neighbouring keys end in _Acs. Keys are compared character
        ''' by character, so changing this literal to _Acs would look up a different entry.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabAu102_lblDataCountAu102_Asc() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabAu102_lblDataCountAu102_Asc", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabAu102_lblLoadAu102() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabAu102_lblLoadAu102", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabAu102_lblLoadResultAu102() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabAu102_lblLoadResultAu102", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' The tabAuthData group has the same button and label layout as the Au101 and Au102
        ''' groups. Its control names carry no group suffix (btnDelete, btnLoad, lblLoad,
        ''' lblLoadResult), so the group is identified only by the tab segment.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabAuthData() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabAuthData", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabAuthData_btnDelete() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabAuthData_btnDelete", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabAuthData_btnDelete_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabAuthData_btnDelete_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabAuthData_btnLoad() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabAuthData_btnLoad", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabAuthData_btnLoad_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabAuthData_btnLoad_ToolTip", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' The load label and the load-result label below it have no tooltip entries, the same as
        ''' in the Au101 and Au102 groups.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabAuthData_lblLoad() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabAuthData_lblLoad", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabAuthData_lblLoadResult() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabAuthData_lblLoadResult", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' The basic-information tab has a caption, a label without a tooltip, and a label with a
        ''' tooltip.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabBasicInformation() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabBasicInformation", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' lblAddressManualInput has no _ToolTip partner.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabBasicInformation_lblAddressManualInput() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabBasicInformation_lblAddressManualInput", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' lblSetPerFunc and its tooltip are separate entries, which the caption at the top of this
        ''' module also shows. A culture file that translates only one of them falls back to the
        ''' neutral text for the other.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabBasicInformation_lblSetPerFunc() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabBasicInformation_lblSetPerFunc", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabBasicInformation_lblSetPerFunc_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabBasicInformation_lblSetPerFunc_ToolTip", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' The keys under tabCounterLimit belong to the FEdit prefix. The FCounterLimit keys at the
        ''' top of this module are separate entries, so text meant to match across the two must be
        ''' kept in step by hand.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabCounterLimit() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabCounterLimit", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' chkClearCounter_Acs and chkEdit_Acs under ctlLimit each have a tooltip entry, unlike
        ''' chkEdit_Acs under ctlAccountStop.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabCounterLimit_ctlLimit_chkClearCounter_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabCounterLimit_ctlLimit_chkClearCounter_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabCounterLimit_ctlLimit_chkClearCounter_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabCounterLimit_ctlLimit_chkClearCounter_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabCounterLimit_ctlLimit_chkEdit_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabCounterLimit_ctlLimit_chkEdit_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabCounterLimit_ctlLimit_chkEdit_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabCounterLimit_ctlLimit_chkEdit_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' This key nests one level deeper than its neighbours, adding ctlBw between ctlLimit and
        ''' chkSetting. A key path written without the ctlBw segment does not reach this entry.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabCounterLimit_ctlLimit_ctlBw_chkSetting_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabCounterLimit_ctlLimit_ctlBw_chkSetting_Acs", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' The caption for this checkbox and its tooltip are resolved separately through the same
        ''' fallback chain. Either one can come back as Nothing while the other resolves.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabCounterLimit_ctlLimit_ctlBw_chkSetting_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabCounterLimit_ctlLimit_ctlBw_chkSetting_Acs_ToolTip", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
