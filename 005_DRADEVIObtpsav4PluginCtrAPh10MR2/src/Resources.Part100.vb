' Serves localized user-interface text through read-only string properties of one module, with one
' property for each resource key. Each getter passes a key literal that matches its own property
' name, plus the shared resourceCulture value, to ResourceManager.GetString and returns the result
' unchanged. No property keeps state of its own, so every read is a new lookup and the strings can
' be read in any order. The keys fall under three prefixes: Track_FEdit, Track_Template_FList and
' User_FCounterClear. A control's text and its tooltip are separate keys, so each is resolved on
' its own.
Namespace My.Resources

    Partial Friend Module Resources

        ''' <summary>
        ''' GetString first searches the resources for resourceCulture, then each of its parent
        ''' cultures, then the neutral resources. When resourceCulture is Nothing, it uses the
        ''' current thread's UI culture instead. For example, with fr-CA the search order is fr-CA,
        ''' then fr, then neutral. If no level has the key, the property returns Nothing. It throws
        ''' InvalidOperationException if the entry exists but is not a string, and
        ''' MissingManifestResourceException if no neutral resources can be found at all.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_Track_FEdit_tbFuncLimit_tabCounterLimit() As String
            Get
                ' The literal is the only link to the resource entry, and by default the match is
                ' case-sensitive. Renaming the property alone does not change the lookup. Editing
                ' the literal without also renaming the entry makes this getter return Nothing,
                ' and any caller that then calls a string method on the result fails with
                ' NullReferenceException.
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_Track_FEdit_tbFuncLimit_tabCounterLimit", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' Every key in this module that ends in _Acs is followed directly by a partner key with
        ''' the same name plus _ToolTip. When adding a new _Acs entry, add its _ToolTip property and
        ''' resource entry next to it so the pattern stays complete.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_Track_FEdit_tbFuncLimit_tabCounterLimit_ctlLimit_chkClearCounter_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_Track_FEdit_tbFuncLimit_tabCounterLimit_ctlLimit_chkClearCounter_Acs", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' The tooltip is a separate key, so culture fallback works on it separately from the main
        ''' text. For example, suppose the fr resources contain the chkClearCounter_Acs entry but
        ''' not this _ToolTip entry. A caller on fr then gets the checkbox text in French but the
        ''' tooltip from the neutral resources.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_Track_FEdit_tbFuncLimit_tabCounterLimit_ctlLimit_chkClearCounter_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_Track_FEdit_tbFuncLimit_tabCounterLimit_ctlLimit_chkClearCounter_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' The chkEdit_Acs pair sits directly under ctlLimit, next to chkClearCounter_Acs. It is
        ''' separate from the chkEdit_Acs keys under txtPassword and txtTrackInfo further down,
        ''' because each key carries its full path. Translating one of them never changes the
        ''' others.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_Track_FEdit_tbFuncLimit_tabCounterLimit_ctlLimit_chkEdit_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_Track_FEdit_tbFuncLimit_tabCounterLimit_ctlLimit_chkEdit_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_Track_FEdit_tbFuncLimit_tabCounterLimit_ctlLimit_chkEdit_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_Track_FEdit_tbFuncLimit_tabCounterLimit_ctlLimit_chkEdit_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' The ctlBw, ctlColor and ctlTotal blocks each use the same six key suffixes:
        ''' chkSetting_Acs, chkSetting_Acs_ToolTip, lblCounterValue, lblLimitValue, lblMaxValue and
        ''' lblName. Adding a fourth block of this kind takes six new properties and six matching
        ''' resource entries, or some of its controls get Nothing.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_Track_FEdit_tbFuncLimit_tabCounterLimit_ctlLimit_ctlBw_chkSetting_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_Track_FEdit_tbFuncLimit_tabCounterLimit_ctlLimit_ctlBw_chkSetting_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_Track_FEdit_tbFuncLimit_tabCounterLimit_ctlLimit_ctlBw_chkSetting_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_Track_FEdit_tbFuncLimit_tabCounterLimit_ctlLimit_ctlBw_chkSetting_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' The label keys inside these blocks have no _ToolTip partner in this module, unlike the
        ''' chkSetting_Acs keys. A caller that wants tooltips on these labels has no property here
        ''' to read them from.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_Track_FEdit_tbFuncLimit_tabCounterLimit_ctlLimit_ctlBw_lblCounterValue() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_Track_FEdit_tbFuncLimit_tabCounterLimit_ctlLimit_ctlBw_lblCounterValue", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_Track_FEdit_tbFuncLimit_tabCounterLimit_ctlLimit_ctlBw_lblLimitValue() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_Track_FEdit_tbFuncLimit_tabCounterLimit_ctlLimit_ctlBw_lblLimitValue", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' The block's lblMaxValue key and the ctlLimit-level lblMaxValue further down share their
        ''' last segment but are different keys. Each can carry different text in each culture.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_Track_FEdit_tbFuncLimit_tabCounterLimit_ctlLimit_ctlBw_lblMaxValue() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_Track_FEdit_tbFuncLimit_tabCounterLimit_ctlLimit_ctlBw_lblMaxValue", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_Track_FEdit_tbFuncLimit_tabCounterLimit_ctlLimit_ctlBw_lblName() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_Track_FEdit_tbFuncLimit_tabCounterLimit_ctlLimit_ctlBw_lblName", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' The ctlColor block has the same structure as the ctlBw block and differs only in the
        ''' segment after ctlLimit_. When a property is copied from one block to another, both the
        ''' property name and the literal must be changed. Changing only the name leaves the getter
        ''' reading the other block's text.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_Track_FEdit_tbFuncLimit_tabCounterLimit_ctlLimit_ctlColor_chkSetting_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_Track_FEdit_tbFuncLimit_tabCounterLimit_ctlLimit_ctlColor_chkSetting_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_Track_FEdit_tbFuncLimit_tabCounterLimit_ctlLimit_ctlColor_chkSetting_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_Track_FEdit_tbFuncLimit_tabCounterLimit_ctlLimit_ctlColor_chkSetting_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_Track_FEdit_tbFuncLimit_tabCounterLimit_ctlLimit_ctlColor_lblCounterValue() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_Track_FEdit_tbFuncLimit_tabCounterLimit_ctlLimit_ctlColor_lblCounterValue", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' lblLimitValue here and in the other two blocks resolve independently. A culture that
        ''' supplies only some of them shows a mix of translated and neutral text within one tab.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_Track_FEdit_tbFuncLimit_tabCounterLimit_ctlLimit_ctlColor_lblLimitValue() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_Track_FEdit_tbFuncLimit_tabCounterLimit_ctlLimit_ctlColor_lblLimitValue", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_Track_FEdit_tbFuncLimit_tabCounterLimit_ctlLimit_ctlColor_lblMaxValue() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_Track_FEdit_tbFuncLimit_tabCounterLimit_ctlLimit_ctlColor_lblMaxValue", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_Track_FEdit_tbFuncLimit_tabCounterLimit_ctlLimit_ctlColor_lblName() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_Track_FEdit_tbFuncLimit_tabCounterLimit_ctlLimit_ctlColor_lblName", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' The ctlTotal block keeps the same six-key layout as ctlBw and ctlColor. Keeping the
        ''' three blocks identical lets code that fills them in a loop build keys by swapping only
        ''' the block segment.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_Track_FEdit_tbFuncLimit_tabCounterLimit_ctlLimit_ctlTotal_chkSetting_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_Track_FEdit_tbFuncLimit_tabCounterLimit_ctlLimit_ctlTotal_chkSetting_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_Track_FEdit_tbFuncLimit_tabCounterLimit_ctlLimit_ctlTotal_chkSetting_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_Track_FEdit_tbFuncLimit_tabCounterLimit_ctlLimit_ctlTotal_chkSetting_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_Track_FEdit_tbFuncLimit_tabCounterLimit_ctlLimit_ctlTotal_lblCounterValue() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_Track_FEdit_tbFuncLimit_tabCounterLimit_ctlLimit_ctlTotal_lblCounterValue", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_Track_FEdit_tbFuncLimit_tabCounterLimit_ctlLimit_ctlTotal_lblLimitValue() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_Track_FEdit_tbFuncLimit_tabCounterLimit_ctlLimit_ctlTotal_lblLimitValue", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_Track_FEdit_tbFuncLimit_tabCounterLimit_ctlLimit_ctlTotal_lblMaxValue() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_Track_FEdit_tbFuncLimit_tabCounterLimit_ctlLimit_ctlTotal_lblMaxValue", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' The last key of the ctlTotal block. The next key leaves the blocks and goes back to
        ''' labels directly under ctlLimit, because sorting puts ctlTotal before lbl.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_Track_FEdit_tbFuncLimit_tabCounterLimit_ctlLimit_ctlTotal_lblName() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_Track_FEdit_tbFuncLimit_tabCounterLimit_ctlLimit_ctlTotal_lblName", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' These labels sit directly under ctlLimit, outside the three blocks. lblCurrentMaxValue
        ''' appears only at this level, not inside any block. It sorts between lblCounterValue and
        ''' lblMaxValue because Co comes before Cu.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_Track_FEdit_tbFuncLimit_tabCounterLimit_ctlLimit_lblCounterValue() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_Track_FEdit_tbFuncLimit_tabCounterLimit_ctlLimit_lblCounterValue", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' Properties follow the case-insensitive order of their keys; for example, tbFuncLimit
        ''' comes before txtPassword because tb sorts before tx. Inserting a new property at its
        ''' sorted position keeps related keys together and makes gaps in a pair or block easy to
        ''' spot.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_Track_FEdit_tbFuncLimit_tabCounterLimit_ctlLimit_lblCurrentMaxValue() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_Track_FEdit_tbFuncLimit_tabCounterLimit_ctlLimit_lblCurrentMaxValue", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_Track_FEdit_tbFuncLimit_tabCounterLimit_ctlLimit_lblMaxValue() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_Track_FEdit_tbFuncLimit_tabCounterLimit_ctlLimit_lblMaxValue", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' txtPassword and txtTrackInfo use the same six-key layout: chkEdit_Acs, lblTitle_Acs and
        ''' txtData_lblSupplement, each followed by its _ToolTip partner. Within a field, chkEdit
        ''' sorts before lblTitle and lblTitle before txtData.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_Track_FEdit_txtPassword_chkEdit_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_Track_FEdit_txtPassword_chkEdit_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_Track_FEdit_txtPassword_chkEdit_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_Track_FEdit_txtPassword_chkEdit_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' lblTitle_Acs is a separate key from chkEdit_Acs. A field's title and its edit checkbox
        ''' can be translated independently, and each can fall back to neutral text on its own.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_Track_FEdit_txtPassword_lblTitle_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_Track_FEdit_txtPassword_lblTitle_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_Track_FEdit_txtPassword_lblTitle_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_Track_FEdit_txtPassword_lblTitle_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' This key has one more path segment, txtData, than the lblTitle and chkEdit keys of the
        ''' same field. The literal must keep that segment, or the lookup misses the entry.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_Track_FEdit_txtPassword_txtData_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_Track_FEdit_txtPassword_txtData_lblSupplement", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_Track_FEdit_txtPassword_txtData_lblSupplement_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_Track_FEdit_txtPassword_txtData_lblSupplement_ToolTip", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' The txtTrackInfo keys mirror the txtPassword keys from chkEdit_Acs through
        ''' txtData_lblSupplement_ToolTip. A change made to one field's set of keys usually needs
        ''' the same change in the other's.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_Track_FEdit_txtTrackInfo_chkEdit_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_Track_FEdit_txtTrackInfo_chkEdit_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_Track_FEdit_txtTrackInfo_chkEdit_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_Track_FEdit_txtTrackInfo_chkEdit_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_Track_FEdit_txtTrackInfo_lblTitle_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_Track_FEdit_txtTrackInfo_lblTitle_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_Track_FEdit_txtTrackInfo_lblTitle_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_Track_FEdit_txtTrackInfo_lblTitle_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' As under txtPassword, the supplement label key includes the txtData segment, and its
        ''' tooltip is resolved separately.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_Track_FEdit_txtTrackInfo_txtData_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_Track_FEdit_txtTrackInfo_txtData_lblSupplement", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_Track_FEdit_txtTrackInfo_txtData_lblSupplement_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_Track_FEdit_txtTrackInfo_txtData_lblSupplement_ToolTip", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' txtTrackName contributes only an lblSupplement pair, with no txtData segment and no
        ''' chkEdit or lblTitle keys. Code that handles the three text fields together cannot assume
        ''' they share the txtPassword key layout.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_Track_FEdit_txtTrackName_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_Track_FEdit_txtTrackName_lblSupplement", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_Track_FEdit_txtTrackName_lblSupplement_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_Track_FEdit_txtTrackName_lblSupplement_ToolTip", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' This key ends at the Template_FList segment itself, with no control suffix after it. The
        ''' form-level tabCounterLimit key at the top of the module follows the same pattern.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_Track_Template_FList() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_Track_Template_FList", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' The lblExplain pair is the first control key under Template_FList. Its tooltip text is
        ''' read independently of the label text.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_Track_Template_FList_lblExplain() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_Track_Template_FList_lblExplain", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_Track_Template_FList_lblExplain_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_Track_Template_FList_lblExplain_ToolTip", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' Panel1 sorts between lblExplain and rdoUseDefault because the ordering ignores case.
        ''' Under a case-sensitive ordinal order, the uppercase P would come before lblExplain.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_Track_Template_FList_Panel1_btnCancel() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_Track_Template_FList_Panel1_btnCancel", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_Track_Template_FList_Panel1_btnCancel_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_Track_Template_FList_Panel1_btnCancel_ToolTip", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' The btnOK pair follows btnCancel only because of key order; the two properties do not
        ''' depend on each other. Each returns Nothing by itself if its entry is missing.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_Track_Template_FList_Panel1_btnOK() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_Track_Template_FList_Panel1_btnOK", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_Track_Template_FList_Panel1_btnOK_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_Track_Template_FList_Panel1_btnOK_ToolTip", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' The lnkHelp key returns only display text. Any link target is not part of what this
        ''' getter reads.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_Track_Template_FList_Panel1_lnkHelp() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_Track_Template_FList_Panel1_lnkHelp", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_Track_Template_FList_Panel1_lnkHelp_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_Track_Template_FList_Panel1_lnkHelp_ToolTip", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' rdoUseDefault and rdoUseTemplate each have a text key and a _ToolTip key. The four
        ''' lookups are independent, so the two radio buttons can show text from different fallback
        ''' levels in a partly translated culture.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_Track_Template_FList_rdoUseDefault() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_Track_Template_FList_rdoUseDefault", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_Track_Template_FList_rdoUseDefault_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_Track_Template_FList_rdoUseDefault_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_Track_Template_FList_rdoUseTemplate() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_Track_Template_FList_rdoUseTemplate", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_Track_Template_FList_rdoUseTemplate_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_Track_Template_FList_rdoUseTemplate_ToolTip", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' The User_FCounterClear keys follow the same scheme as the Track keys. They have a
        ''' form-level key with no control suffix, then group, label and panel keys in
        ''' case-insensitive order.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_User_FCounterClear() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_User_FCounterClear", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' grpClearTarget has a plain text key. The two radio-button keys below it add an _Acs
        ''' suffix and a _ToolTip partner, so the group and its radio buttons are resolved as three
        ''' separate sets of lookups.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_User_FCounterClear_grpClearTarget() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_User_FCounterClear_grpClearTarget", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_User_FCounterClear_grpClearTarget_rdoAllClear_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_User_FCounterClear_grpClearTarget_rdoAllClear_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_User_FCounterClear_grpClearTarget_rdoAllClear_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_User_FCounterClear_grpClearTarget_rdoAllClear_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' rdoSelectClear_Acs sorts after rdoAllClear_Acs because A comes before S. Its tooltip is
        ''' a separate lookup, as with every other _Acs key in this module.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_User_FCounterClear_grpClearTarget_rdoSelectClear_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_User_FCounterClear_grpClearTarget_rdoSelectClear_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_User_FCounterClear_grpClearTarget_rdoSelectClear_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_User_FCounterClear_grpClearTarget_rdoSelectClear_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' The lblCounterClear pair sits directly under FCounterClear, not inside grpClearTarget.
        ''' Its key therefore has no grpClearTarget segment.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_User_FCounterClear_lblCounterClear() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_User_FCounterClear_lblCounterClear", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_User_FCounterClear_lblCounterClear_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_User_FCounterClear_lblCounterClear_ToolTip", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' This key shares the btnCancel segment with the Template_FList cancel button but has a
        ''' different full path. Editing this text leaves that button unchanged, and each can fall
        ''' back to neutral text separately.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_User_FCounterClear_pnlButtons_btnCancel() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_User_FCounterClear_pnlButtons_btnCancel", resourceCulture)
            End Get
        End Property

    End Module

End Namespace
