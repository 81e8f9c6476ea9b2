' Provides a fixed set of text entries as Friend read-only String properties, each fetched by key
' from the module's ResourceManager for the culture held in resourceCulture. No property stores
' anything: every Get does a fresh lookup, so ResourceManager and resourceCulture are the only
' state the members share, and a change to resourceCulture takes effect on the next read. The keys
' are underscore-separated control paths under the ctlFax, ctlFtp and ctlGroup branches. Most
' entries come in pairs, where the same key with _ToolTip appended gives the companion text. No
' call order is required, and any property can be read at any time once ResourceManager resolves.
Namespace My.Resources

    Partial Friend Module Resources

        ''' <summary>
        ''' Each property returns ResourceManager.GetString for a literal key that repeats the
        ''' property name character for character. The literal is what the lookup uses, so renaming
        ''' the property alone changes nothing at run time. Editing only the literal makes the
        ''' property fetch a different entry, or none.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlFax_grpSetting_grpV34ECM_rdoNoSetting_Acs_ToolTip() As String
            Get
                ' GetString receives resourceCulture explicitly. When that field is Nothing, the
                ' lookup uses the current thread's UI culture. Otherwise it tries that culture,
                ' then its parent cultures, then the neutral resources; for fr-CA the search order
                ' is fr-CA, fr, neutral.
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlFax_grpSetting_grpV34ECM_rdoNoSetting_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' The value is not cached at this level; each Get repeats the lookup. Text read before
        ''' resourceCulture changes can differ from text read after it, and a caller that holds on
        ''' to a returned string keeps the earlier culture's text.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlFax_grpSetting_grpV34ECM_rdoV34_Acs() As String
            Get
                ' If no resource set in the fallback chain holds this key, GetString returns
                ' Nothing. A caller that uses the result in string operations or assigns it onward
                ' has to allow for that.
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlFax_grpSetting_grpV34ECM_rdoV34_Acs", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' This tooltip key is the rdoV34_Acs key above with _ToolTip appended: the key ending in
        ''' grpV34ECM_rdoV34_Acs, plus _ToolTip, gives this one. The rdoNoSetting entry on the first
        ''' property has the same shape.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlFax_grpSetting_grpV34ECM_rdoV34_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlFax_grpSetting_grpV34ECM_rdoV34_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' lblLine_Acs and lblNumber_Acs sit directly under the fax grpSetting segment rather than
        ''' under grpV34ECM. Their keys are therefore one segment shorter than the rdo entries
        ''' before them.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlFax_grpSetting_lblLine_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlFax_grpSetting_lblLine_Acs", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' This is the companion of lblLine_Acs. As with the other fax pairs here, only the
        ''' trailing _ToolTip tells the two keys apart, so the two texts can be edited
        ''' independently.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlFax_grpSetting_lblLine_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlFax_grpSetting_lblLine_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlFax_grpSetting_lblNumber_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlFax_grpSetting_lblNumber_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlFax_grpSetting_lblNumber_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlFax_grpSetting_lblNumber_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' Unlike the lblNumber entries, the lblNumberHelp stem appears only in its _ToolTip form.
        ''' No property here reads a lblNumberHelp key without that suffix.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlFax_grpSetting_lblNumberHelp_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlFax_grpSetting_lblNumberHelp_ToolTip", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' The txtNumber_lblSupplement key nests a label segment under the txtNumber segment. It is
        ''' therefore a separate entry from lblNumber_Acs, and changing one resource value leaves
        ''' the other untouched.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlFax_grpSetting_txtNumber_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlFax_grpSetting_txtNumber_lblSupplement", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlFax_grpSetting_txtNumber_lblSupplement_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlFax_grpSetting_txtNumber_lblSupplement_ToolTip", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' The ctlFtp branch opens with a bare grpSetting key that has no suffix. Appending
        ''' _chkAnonymous_Acs gives the next key, and adding _ToolTip to that gives the one after;
        ''' the rest of this branch is built the same way.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlFtp_grpSetting() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlFtp_grpSetting", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlFtp_grpSetting_chkAnonymous_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlFtp_grpSetting_chkAnonymous_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlFtp_grpSetting_chkAnonymous_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlFtp_grpSetting_chkAnonymous_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlFtp_grpSetting_chkPassive_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlFtp_grpSetting_chkPassive_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlFtp_grpSetting_chkPassive_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlFtp_grpSetting_chkPassive_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' chkAnonymous, chkPassive and chkProxy each appear as a base and _ToolTip pair. These
        ''' properties return text only and hold no checked state of their own.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlFtp_grpSetting_chkProxy_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlFtp_grpSetting_chkProxy_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlFtp_grpSetting_chkProxy_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlFtp_grpSetting_chkProxy_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' lblFilePath_Acs, lblFilePathHelp_ToolTip and txtFilePath_lblSupplement are three
        ''' distinct keys for the same FilePath stem. Each is looked up independently, so a missing
        ''' entry yields Nothing from its own property without affecting the others.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlFtp_grpSetting_lblFilePath_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlFtp_grpSetting_lblFilePath_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlFtp_grpSetting_lblFilePath_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlFtp_grpSetting_lblFilePath_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' As with lblNumberHelp in the fax branch, every Help entry in this branch (FilePath,
        ''' Host, Password, PortNo and UserID) is read only in its _ToolTip form.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlFtp_grpSetting_lblFilePathHelp_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlFtp_grpSetting_lblFilePathHelp_ToolTip", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' Worked key: ctlFtp_grpSetting plus _lblHost_Acs gives this key, and plus _ToolTip gives
        ''' the next. lblHostHelp_ToolTip, txtHost_lblSupplement and its tooltip share the same
        ''' ctlFtp_grpSetting prefix.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlFtp_grpSetting_lblHost_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlFtp_grpSetting_lblHost_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlFtp_grpSetting_lblHost_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlFtp_grpSetting_lblHost_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlFtp_grpSetting_lblHostHelp_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlFtp_grpSetting_lblHostHelp_ToolTip", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' Like every member here, this property takes no argument and reads no user input. It only
        ''' maps a fixed key to resource text for the current resourceCulture.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlFtp_grpSetting_lblPassword_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlFtp_grpSetting_lblPassword_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlFtp_grpSetting_lblPassword_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlFtp_grpSetting_lblPassword_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlFtp_grpSetting_lblPasswordHelp_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlFtp_grpSetting_lblPasswordHelp_ToolTip", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' The FTP field properties come to 25: each of the five stems FilePath, Host, Password,
        ''' PortNo and UserID has five entries. Those are lbl_Acs, lbl_Acs_ToolTip, lblHelp_ToolTip,
        ''' txt_lblSupplement and txt_lblSupplement_ToolTip. The bare grpSetting and the three chk
        ''' pairs make up the rest of the branch.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlFtp_grpSetting_lblPortNo_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlFtp_grpSetting_lblPortNo_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlFtp_grpSetting_lblPortNo_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlFtp_grpSetting_lblPortNo_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlFtp_grpSetting_lblPortNoHelp_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlFtp_grpSetting_lblPortNoHelp_ToolTip", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' The UserID entries follow the same five-entry layout as PortNo above. Adding a new FTP
        ''' field consistently would mean adding all five keys to the resources and five properties
        ''' here.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlFtp_grpSetting_lblUserID_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlFtp_grpSetting_lblUserID_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlFtp_grpSetting_lblUserID_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlFtp_grpSetting_lblUserID_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlFtp_grpSetting_lblUserIDHelp_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlFtp_grpSetting_lblUserIDHelp_ToolTip", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' The txt supplement keys come after all the lbl keys of the branch rather than beside
        ''' their lbl counterparts. Each one still pairs with a _ToolTip key, giving ten txt entries
        ''' for the five stems.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlFtp_grpSetting_txtFilePath_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlFtp_grpSetting_txtFilePath_lblSupplement", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlFtp_grpSetting_txtFilePath_lblSupplement_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlFtp_grpSetting_txtFilePath_lblSupplement_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlFtp_grpSetting_txtHost_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlFtp_grpSetting_txtHost_lblSupplement", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlFtp_grpSetting_txtHost_lblSupplement_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlFtp_grpSetting_txtHost_lblSupplement_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlFtp_grpSetting_txtPassword_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlFtp_grpSetting_txtPassword_lblSupplement", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlFtp_grpSetting_txtPassword_lblSupplement_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlFtp_grpSetting_txtPassword_lblSupplement_ToolTip", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' This key differs from lblPortNo_Acs in both its control segment and its suffix. A lookup
        ''' built from one by swapping lbl for txt alone would not match this key.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlFtp_grpSetting_txtPortNo_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlFtp_grpSetting_txtPortNo_lblSupplement", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlFtp_grpSetting_txtPortNo_lblSupplement_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlFtp_grpSetting_txtPortNo_lblSupplement_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlFtp_grpSetting_txtUserID_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlFtp_grpSetting_txtUserID_lblSupplement", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlFtp_grpSetting_txtUserID_lblSupplement_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlFtp_grpSetting_txtUserID_lblSupplement_ToolTip", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' The ctlGroup branch opens like ctlFtp, with a bare grpSetting key. No property here
        ''' reads a bare ctlFax_grpSetting key, since the fax entries shown start below that level.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlGroup_grpSetting() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlGroup_grpSetting", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' btnBrowse_AcsD ends in _AcsD, not _Acs, and keys are matched as whole strings. A key
        ''' built with _Acs for this button would miss the entry, and GetString would return
        ''' Nothing. The tooltip key keeps the D before _ToolTip.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlGroup_grpSetting_btnBrowse_AcsD() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlGroup_grpSetting_btnBrowse_AcsD", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlGroup_grpSetting_btnBrowse_AcsD_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlGroup_grpSetting_btnBrowse_AcsD_ToolTip", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' Unlike btnBrowse_AcsD, the btnSearch_AcsD, btnSelect_Acs and btnUnSelect_Acs keys have
        ''' no _ToolTip partner among these properties.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlGroup_grpSetting_btnSearch_AcsD() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlGroup_grpSetting_btnSearch_AcsD", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlGroup_grpSetting_btnSelect_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlGroup_grpSetting_btnSelect_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlGroup_grpSetting_btnUnSelect_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlGroup_grpSetting_btnUnSelect_Acs", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' The group label keys drop the _Acs suffix entirely. lblAbbrList, lblAbbrNo, lblBoxName
        ''' and lblGroupName each appear bare and with _ToolTip, making four pairs.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlGroup_grpSetting_lblAbbrList() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlGroup_grpSetting_lblAbbrList", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlGroup_grpSetting_lblAbbrList_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlGroup_grpSetting_lblAbbrList_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlGroup_grpSetting_lblAbbrNo() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlGroup_grpSetting_lblAbbrNo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlGroup_grpSetting_lblAbbrNo_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlGroup_grpSetting_lblAbbrNo_ToolTip", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' lblBoxName follows the same bare-plus-_ToolTip pattern as the other group labels. Code
        ''' that builds a tooltip key for this label by appending _Acs_ToolTip would not find it.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlGroup_grpSetting_lblBoxName() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlGroup_grpSetting_lblBoxName", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlGroup_grpSetting_lblBoxName_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlGroup_grpSetting_lblBoxName_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlGroup_grpSetting_lblGroupName() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlGroup_grpSetting_lblGroupName", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' This is the last property in the module. Adding an entry means adding both a property
        ''' and a matching resource key, because the literal is only checked at run time: a
        ''' misspelled key compiles without error and simply returns Nothing.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlGroup_grpSetting_lblGroupName_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlGroup_grpSetting_lblGroupName_ToolTip", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
