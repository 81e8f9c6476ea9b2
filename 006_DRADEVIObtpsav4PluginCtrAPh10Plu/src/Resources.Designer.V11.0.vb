' Exposes localized display strings for several settings dialogs as read-only properties of the
' My.Resources module, and each one fetches one named string from ResourceManager at the moment it
' is read. Every getter passes the shared resourceCulture value, so whatever that value holds at
' read time decides which translation comes back. Nothing is cached here, so reading the same
' property twice performs two lookups. In every getter the key literal spells exactly the
' property's own name. Renaming a resource therefore means editing both the property and its
' literal, including literals split across two lines.
Option Strict On
Option Explicit On


Namespace My.Resources

    Partial Friend Module Resources

        '''<summary>
        '''  ローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_SubjectContext_FContentEdit_txtMailInfo_lblSupplement() As String
            Get
                ' The key matches the property name exactly. GetString compares resource names
                ' case-sensitively by default, so a key that differs only in letter case would not
                ' be found and the getter would return Nothing.
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_SubjectContext_FContentEdit_txtMailInfo_lblSupplement", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_SubjectContext_FContentEdit_txtMailInfo_lblSupplement_ToolTip() As String
            Get
                ' This is the companion of the string above, with a _ToolTip suffix. It is an
                ' independent resource, so the two texts can be translated, or be missing,
                ' separately.
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_SubjectContext_FContentEdit_txtMailInfo_lblSupplement_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_SubjectContext_FPageNameEdit() As String
            Get
                ' The literal is split by a line continuation. Both halves are constants, so
                ' "..._FPageNameE" & "dit" is folded into one key ending in FPageNameEdit, with no
                ' space inserted at the joint.
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_SubjectContext_FPageNameE" & _
                        "dit", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_SubjectContext_FPageNameEdit_lblNumber() As String
            Get
                ' The key is the dialog's base key from the getter above plus _lblNumber. The
                ' halves "..._FPageNameE" and "dit_lblNumber" join to ..._FPageNameEdit_lblNumber.
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_SubjectContext_FPageNameE" & _
                        "dit_lblNumber", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_SubjectContext_FPageNameEdit_lblPageNo() As String
            Get
                ' This literal uses the same split point as its neighbours. Editing only one half
                ' when renaming leaves a key that matches no entry, and GetString then returns
                ' Nothing instead of raising an error.
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_SubjectContext_FPageNameE" & _
                        "dit_lblPageNo", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_SubjectContext_FPageNameEdit_lblTitle_Acs() As String
            Get
                ' The _Acs suffix is part of the key itself, so this lookup is distinct from any
                ' plain lblTitle entry. The second half "dit_lblTitle_Acs" completes
                ' ...FPageNameEdit_lblTitle_Acs.
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_SubjectContext_FPageNameE" & _
                        "dit_lblTitle_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_SubjectContext_FPageNameEdit_pnlButtons_btnCancel() As String
            Get
                ' The key descends through the segments FPageNameEdit, pnlButtons and btnCancel,
                ' joined by underscores exactly as in the property name.
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_SubjectContext_FPageNameE" & _
                        "dit_pnlButtons_btnCancel", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_SubjectContext_FPageNameEdit_pnlButtons_btnCancel_ToolTip() As String
            Get
                ' The culture argument is read from resourceCulture at the moment of the call. A
                ' change to that shared value between this read and the btnCancel read can give
                ' the two texts in different languages.
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_SubjectContext_FPageNameE" & _
                        "dit_pnlButtons_btnCancel_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_SubjectContext_FPageNameEdit_pnlButtons_btnOK() As String
            Get
                ' Each read performs a fresh ResourceManager lookup rather than returning a stored
                ' value. A caller that needs this text often should keep its own copy.
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_SubjectContext_FPageNameE" & _
                        "dit_pnlButtons_btnOK", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_SubjectContext_FPageNameEdit_pnlButtons_btnOK_ToolTip() As String
            Get
                ' After the halves are joined, the key is
                ' ...FPageNameEdit_pnlButtons_btnOK_ToolTip. The _ToolTip suffix follows the full
                ' control path, not the dialog name.
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_SubjectContext_FPageNameE" & _
                        "dit_pnlButtons_btnOK_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_SubjectContext_FPageNameEdit_pnlButtons_lnkHelp() As String
            Get
                ' If resourceCulture is Nothing, GetString resolves against the calling thread's
                ' current UI culture. Otherwise the given culture is tried first, then its parent
                ' cultures, then the neutral resources.
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_SubjectContext_FPageNameE" & _
                        "dit_pnlButtons_lnkHelp", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_SubjectContext_FPageNameEdit_pnlButtons_lnkHelp_ToolTip() As String
            Get
                ' There is no setter, so this help-link tooltip can be changed only in the
                ' resource data, not at run time through this module.
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_SubjectContext_FPageNameE" & _
                        "dit_pnlButtons_lnkHelp_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_SubjectContext_FPageNameEdit_txtPageName_lblSupplement() As String
            Get
                ' The key keeps both segments, txtPageName then lblSupplement, in that order,
                ' giving ..._FPageNameEdit_txtPageName_lblSupplement once the halves are joined.
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_SubjectContext_FPageNameE" & _
                        "dit_txtPageName_lblSupplement", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_SubjectContext_FSubjectEdit() As String
            Get
                ' This key is short enough to stay on one line and is the base key of the
                ' FSubjectEdit group. Each FSubjectEdit key below extends this exact text with an
                ' underscore and further segments.
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_SubjectContext_FSubjectEdit", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_SubjectContext_FSubjectEdit_lblMailNo() As String
            Get
                ' The literal is split right after FSubjectEdit, so the second half starts with
                ' the underscore: "..._FSubjectEdit" & "_lblMailNo" gives
                ' ..._FSubjectEdit_lblMailNo.
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_SubjectContext_FSubjectEdit" & _
                        "_lblMailNo", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_SubjectContext_FSubjectEdit_lblMailNo_ToolTip() As String
            Get
                ' This is the tooltip for the lblMailNo entry. Under Option Strict the As String
                ' return needs no conversion, because GetString already returns String.
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_SubjectContext_FSubjectEdit" & _
                        "_lblMailNo_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_SubjectContext_FSubjectEdit_lblNecessary() As String
            Get
                ' The key is ..._FSubjectEdit_lblNecessary. If the requested culture lacks it,
                ' lookup falls back to the neutral resources, so a partly translated satellite can
                ' still yield text here.
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_SubjectContext_FSubjectEdit" & _
                        "_lblNecessary", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_SubjectContext_FSubjectEdit_lblNecessary_ToolTip() As String
            Get
                ' The joined key is ..._FSubjectEdit_lblNecessary_ToolTip. The split falls at the
                ' same place as in the other FSubjectEdit entries, right before the underscore.
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_SubjectContext_FSubjectEdit" & _
                        "_lblNecessary_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_SubjectContext_FSubjectEdit_lblNumber() As String
            Get
                ' lblNumber appears under both FPageNameEdit and FSubjectEdit. The dialog segment
                ' in the key keeps them as two separate resources, so each can carry different
                ' text.
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_SubjectContext_FSubjectEdit" & _
                        "_lblNumber", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_SubjectContext_FSubjectEdit_lblNumber_ToolTip() As String
            Get
                ' After joining, the key is ..._FSubjectEdit_lblNumber_ToolTip. Changing the label
                ' text does not alter this tooltip, which lives under its own key.
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_SubjectContext_FSubjectEdit" & _
                        "_lblNumber_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_SubjectContext_FSubjectEdit_lblTitle_Acs() As String
            Get
                ' This key differs from the FPageNameEdit lblTitle_Acs key only in the form
                ' segment. Copying a getter between groups requires changing that segment inside
                ' the literal.
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_SubjectContext_FSubjectEdit" & _
                        "_lblTitle_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_SubjectContext_FSubjectEdit_lblTitle_Acs_ToolTip() As String
            Get
                ' Among the shown lblTitle_Acs entries, only this group's has a _ToolTip
                ' companion. Its key is ..._FSubjectEdit_lblTitle_Acs_ToolTip.
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_SubjectContext_FSubjectEdit" & _
                        "_lblTitle_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_SubjectContext_FSubjectEdit_pnlButtons_btnCancel() As String
            Get
                ' The cancel button key is built from the form, pnlButtons and btnCancel segments:
                ' ..._FSubjectEdit_pnlButtons_btnCancel.
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_SubjectContext_FSubjectEdit" & _
                        "_pnlButtons_btnCancel", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_SubjectContext_FSubjectEdit_pnlButtons_btnCancel_ToolTip() As String
            Get
                ' The tooltip is looked up separately from the button text, so showing both costs
                ' two GetString calls with the same culture argument.
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_SubjectContext_FSubjectEdit" & _
                        "_pnlButtons_btnCancel_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_SubjectContext_FSubjectEdit_pnlButtons_btnOK() As String
            Get
                ' The OK button key ..._FSubjectEdit_pnlButtons_btnOK forms once
                ' "_pnlButtons_btnOK" is appended to the first half.
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_SubjectContext_FSubjectEdit" & _
                        "_pnlButtons_btnOK", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_SubjectContext_FSubjectEdit_pnlButtons_btnOK_ToolTip() As String
            Get
                ' pnlButtons holds the same three entries in this group as in FPageNameEdit:
                ' btnCancel, btnOK and lnkHelp, each with a _ToolTip companion.
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_SubjectContext_FSubjectEdit" & _
                        "_pnlButtons_btnOK_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_SubjectContext_FSubjectEdit_pnlButtons_lnkHelp() As String
            Get
                ' The help link key is ..._FSubjectEdit_pnlButtons_lnkHelp. The returned text is
                ' used as stored, with no formatting or placeholder substitution done in this
                ' getter.
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_SubjectContext_FSubjectEdit" & _
                        "_pnlButtons_lnkHelp", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_SubjectContext_FSubjectEdit_pnlButtons_lnkHelp_ToolTip() As String
            Get
                ' The second half must begin with the underscore, because the first half ends on
                ' FSubjectEdit without one. Dropping it would produce
                ' ..._FSubjectEditpnlButtons..., which matches nothing.
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_SubjectContext_FSubjectEdit" & _
                        "_pnlButtons_lnkHelp_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_SubjectContext_FSubjectEdit_txtMailInfo_lblSupplement() As String
            Get
                ' txtMailInfo_lblSupplement also appears at the top of this module under
                ' FContentEdit. This key resolves to ..._FSubjectEdit_txtMailInfo_lblSupplement
                ' instead, so the two are separate resources.
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_SubjectContext_FSubjectEdit" & _
                        "_txtMailInfo_lblSupplement", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_SubjectContext_FSubjectEdit_txtMailInfo_lblSupplement_ToolTip() As String
            Get
                ' This is the last FSubjectEdit entry. After it, the key prefix changes from the
                ' Address_SubjectContext segment to Address_UserControl.
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_SubjectContext_FSubjectEdit" & _
                        "_txtMailInfo_lblSupplement_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_UserControl_FFaxNoInputTwice() As String
            Get
                ' This is the base key of the FFaxNoInputTwice group, split mid-word:
                ' "..._FFaxNoInputTw" & "ice" joins to ..._UserControl_FFaxNoInputTwice.
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_UserControl_FFaxNoInputTw" & _
                        "ice", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_UserControl_FFaxNoInputTwice_lblNumber_Acs() As String
            Get
                ' The halves "...FFaxNoInputTw" and "ice_lblNumber_Acs" join to
                ' ..._FFaxNoInputTwice_lblNumber_Acs. No plain lblNumber key for this form is read
                ' here.
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_UserControl_FFaxNoInputTw" & _
                        "ice_lblNumber_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_UserControl_FFaxNoInputTwice_pnlButtons_No_btnCancel() As String
            Get
                ' In this group the button path has an extra No segment, pnlButtons_No_btnCancel.
                ' A key written as pnlButtons_btnCancel for this form would miss.
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_UserControl_FFaxNoInputTw" & _
                        "ice_pnlButtons_No_btnCancel", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_UserControl_FFaxNoInputTwice_pnlButtons_No_btnCancel_ToolTip() As String
            Get
                ' The joined key ends in ..._pnlButtons_No_btnCancel_ToolTip, with the suffix
                ' after the No and btnCancel segments.
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_UserControl_FFaxNoInputTw" & _
                        "ice_pnlButtons_No_btnCancel_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_UserControl_FFaxNoInputTwice_pnlButtons_No_btnOK() As String
            Get
                ' The OK key is ..._FFaxNoInputTwice_pnlButtons_No_btnOK. The No segment appears
                ' in both the property name and the key, so they stay identical.
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_UserControl_FFaxNoInputTw" & _
                        "ice_pnlButtons_No_btnOK", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_UserControl_FFaxNoInputTwice_pnlButtons_No_btnOK_ToolTip() As String
            Get
                ' The tooltip for the OK button uses the same resourceCulture value read at call
                ' time, independent of when the button text was read.
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_UserControl_FFaxNoInputTw" & _
                        "ice_pnlButtons_No_btnOK_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_UserControl_FFaxNoInputTwice_pnlButtons_No_lnkHelp() As String
            Get
                ' The help link key is ..._FFaxNoInputTwice_pnlButtons_No_lnkHelp. It follows the
                ' same No-segment path as the two buttons of this form.
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_UserControl_FFaxNoInputTw" & _
                        "ice_pnlButtons_No_lnkHelp", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_UserControl_FFaxNoInputTwice_pnlButtons_No_lnkHelp_ToolTip() As String
            Get
                ' The help tooltip key ends in _No_lnkHelp_ToolTip. It completes the three
                ' button-and-tooltip pairs of this form's pnlButtons_No path.
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_UserControl_FFaxNoInputTw" & _
                        "ice_pnlButtons_No_lnkHelp_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_UserControl_FFaxNoInputTwice_txtNumber_lblSupplement() As String
            Get
                ' The segments txtNumber then lblSupplement join to
                ' ..._FFaxNoInputTwice_txtNumber_lblSupplement. The order of the segments is part
                ' of the key.
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_UserControl_FFaxNoInputTw" & _
                        "ice_txtNumber_lblSupplement", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_UserControl_FFaxNoInputTwice_txtNumber_lblSupplement_ToolTip() As String
            Get
                ' This is the tooltip for the txtNumber supplement entry and the last getter of
                ' the FFaxNoInputTwice group.
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_UserControl_FFaxNoInputTw" & _
                        "ice_txtNumber_lblSupplement_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_UserControl_FSelectHeaderFooter() As String
            Get
                ' The base key of the FSelectHeaderFooter group is split mid-word:
                ' "..._FSelectHeaderF" & "ooter" gives ..._UserControl_FSelectHeaderFooter.
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_UserControl_FSelectHeaderF" & _
                        "ooter", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_UserControl_FSelectHeaderFooter_lblCount() As String
            Get
                ' lblCount and lblTitleCount are separate keys. GetString matches whole names
                ' only, so neither one is found through the other.
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_UserControl_FSelectHeaderF" & _
                        "ooter_lblCount", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_UserControl_FSelectHeaderFooter_lblMessage() As String
            Get
                ' The halves join to ..._FSelectHeaderFooter_lblMessage. This entry has no
                ' _ToolTip companion in this group, unlike lblMessage in FSelectList.
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_UserControl_FSelectHeaderF" & _
                        "ooter_lblMessage", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_UserControl_FSelectHeaderFooter_lblTitleCount() As String
            Get
                ' The key is ..._FSelectHeaderFooter_lblTitleCount. Like the other form-level
                ' labels here, it has no panel segment.
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_UserControl_FSelectHeaderF" & _
                        "ooter_lblTitleCount", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_UserControl_FSelectHeaderFooter_pnlList_lblData() As String
            Get
                ' Unlike FSelectList, this form's lblData key sits under pnlList only:
                ' ..._FSelectHeaderFooter_pnlList_lblData.
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_UserControl_FSelectHeaderF" & _
                        "ooter_pnlList_lblData", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_UserControl_FSelectHeaderFooter_pnlList_pnlFooter_btnCancel() As String
            Get
                ' The button path here has two panel segments, pnlList then pnlFooter, before
                ' btnCancel. The full key is ..._pnlList_pnlFooter_btnCancel.
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_UserControl_FSelectHeaderF" & _
                        "ooter_pnlList_pnlFooter_btnCancel", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_UserControl_FSelectHeaderFooter_pnlList_pnlFooter_btnCancel_ToolTip() As String
            Get
                ' The tooltip key ends in _pnlList_pnlFooter_btnCancel_ToolTip. Both panel
                ' segments must be kept for the lookup to match.
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_UserControl_FSelectHeaderF" & _
                        "ooter_pnlList_pnlFooter_btnCancel_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_UserControl_FSelectHeaderFooter_pnlList_pnlFooter_btnOK() As String
            Get
                ' The OK key is ..._FSelectHeaderFooter_pnlList_pnlFooter_btnOK. FSelectList's OK
                ' key omits pnlList, so the two cannot be swapped by changing only the form name.
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_UserControl_FSelectHeaderF" & _
                        "ooter_pnlList_pnlFooter_btnOK", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_UserControl_FSelectHeaderFooter_pnlList_pnlFooter_btnOK_ToolTip() As String
            Get
                ' The joined key for the OK tooltip is
                ' ..._FSelectHeaderFooter_pnlList_pnlFooter_btnOK_ToolTip.
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_UserControl_FSelectHeaderF" & _
                        "ooter_pnlList_pnlFooter_btnOK_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_UserControl_FSelectHeaderFooter_pnlList_pnlFooter_lnkHelp() As String
            Get
                ' The help link key follows the same two-panel path:
                ' ..._pnlList_pnlFooter_lnkHelp.
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_UserControl_FSelectHeaderF" & _
                        "ooter_pnlList_pnlFooter_lnkHelp", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_UserControl_FSelectHeaderFooter_pnlList_pnlFooter_lnkHelp_ToolTip() As String
            Get
                ' This is the last FSelectHeaderFooter entry. Its key ends in
                ' _pnlFooter_lnkHelp_ToolTip after the halves are joined.
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_UserControl_FSelectHeaderF" & _
                        "ooter_pnlList_pnlFooter_lnkHelp_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_UserControl_FSelectList() As String
            Get
                ' The FSelectList base key fits on one line. Every FSelectList getter below
                ' extends this text with an underscore and further segments.
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_UserControl_FSelectList", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_UserControl_FSelectList_lblCount() As String
            Get
                ' The literal is split inside the control name: "..._FSelectList_lblC" & "ount"
                ' gives ..._FSelectList_lblCount.
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_UserControl_FSelectList_lblC" & _
                        "ount", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_UserControl_FSelectList_lblData() As String
            Get
                ' This form-level lblData key is distinct from the pnlList_lblData key further
                ' down. Both exist for FSelectList and are looked up independently.
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_UserControl_FSelectList_lblD" & _
                        "ata", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_UserControl_FSelectList_lblData_ToolTip() As String
            Get
                ' The halves "..._lblD" and "ata_ToolTip" join to ..._FSelectList_lblData_ToolTip.
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_UserControl_FSelectList_lblD" & _
                        "ata_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_UserControl_FSelectList_lblMessage() As String
            Get
                ' The key is ..._FSelectList_lblMessage. The split leaves "essage" on the second
                ' line, so the first half ends in "lblM".
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_UserControl_FSelectList_lblM" & _
                        "essage", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_UserControl_FSelectList_lblMessage_ToolTip() As String
            Get
                ' This lblMessage tooltip is a separate resource from the message text above and
                ' can be absent for a culture while the message is present.
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_UserControl_FSelectList_lblM" & _
                        "essage_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_UserControl_FSelectList_lblTitleCount() As String
            Get
                ' The halves join to ..._FSelectList_lblTitleCount. It stays a separate key from
                ' lblCount above.
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_UserControl_FSelectList_lblT" & _
                        "itleCount", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_UserControl_FSelectList_pnlFooter_btnCancel() As String
            Get
                ' The footer buttons of this form sit directly under pnlFooter, with no pnlList
                ' segment: ..._FSelectList_pnlFooter_btnCancel.
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_UserControl_FSelectList_pnlF" & _
                        "ooter_btnCancel", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_UserControl_FSelectList_pnlFooter_btnCancel_ToolTip() As String
            Get
                ' The key for the cancel tooltip is ..._FSelectList_pnlFooter_btnCancel_ToolTip,
                ' split after "pnlF".
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_UserControl_FSelectList_pnlF" & _
                        "ooter_btnCancel_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_UserControl_FSelectList_pnlFooter_btnOK() As String
            Get
                ' The OK button key is ..._FSelectList_pnlFooter_btnOK once "ooter_btnOK"
                ' completes the first half.
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_UserControl_FSelectList_pnlF" & _
                        "ooter_btnOK", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_UserControl_FSelectList_pnlFooter_btnOK_ToolTip() As String
            Get
                ' The OK tooltip key ends in _pnlFooter_btnOK_ToolTip and is read with the same
                ' culture handling as every other getter.
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_UserControl_FSelectList_pnlF" & _
                        "ooter_btnOK_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_UserControl_FSelectList_pnlFooter_lnkHelp() As String
            Get
                ' The help link key is ..._FSelectList_pnlFooter_lnkHelp. Renaming the resource
                ' means editing the text on both sides of the split.
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_UserControl_FSelectList_pnlF" & _
                        "ooter_lnkHelp", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_UserControl_FSelectList_pnlFooter_lnkHelp_ToolTip() As String
            Get
                ' The help link tooltip key ends in _pnlFooter_lnkHelp_ToolTip and is the last of
                ' the footer entries for this form.
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_UserControl_FSelectList_pnlF" & _
                        "ooter_lnkHelp_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_UserControl_FSelectList_pnlList_lblData() As String
            Get
                ' The segments pnlList then lblData join to ..._FSelectList_pnlList_lblData. This
                ' is distinct from the form-level lblData key above.
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_UserControl_FSelectList_pnlL" & _
                        "ist_lblData", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_UserControl_FSelectList_pnlList_lblData_ToolTip() As String
            Get
                ' The tooltip for the list-panel data label is
                ' ..._FSelectList_pnlList_lblData_ToolTip, and it is the last FSelectList entry.
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_UserControl_FSelectList_pnlL" & _
                        "ist_lblData_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_UserControl_FSelectRefer() As String
            Get
                ' The FSelectRefer base key fits on one line and is the prefix of the two getters
                ' that follow.
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_UserControl_FSelectRefer", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_UserControl_FSelectRefer_pnlButtons_No_btnCancel() As String
            Get
                ' The literal is split inside the panel name: "..._FSelectRefer_pn" &
                ' "lButtons_No_btnCancel" gives ..._FSelectRefer_pnlButtons_No_btnCancel, which
                ' has the same No segment as FFaxNoInputTwice.
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_UserControl_FSelectRefer_pn" & _
                        "lButtons_No_btnCancel", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_UserControl_FSelectRefer_pnlButtons_No_btnCancel_ToolTip() As String
            Get
                ' This is the last getter in the module. Its joined key is
                ' ..._FSelectRefer_pnlButtons_No_btnCancel_ToolTip, and a missing entry returns
                ' Nothing rather than raising an error.
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_UserControl_FSelectRefer_pn" & _
                        "lButtons_No_btnCancel_ToolTip", resourceCulture)
            End Get
        End Property

    End Module

End Namespace
