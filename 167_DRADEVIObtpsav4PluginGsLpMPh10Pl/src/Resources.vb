' Returns display strings by key for settings screens whose keys name IPsec IKE, PFS, SA and
' scrap-time controls, IPv6 address info and settings, and LDAP settings. Every property getter
' passes two things to the project's ResourceManager.GetString: a string literal identical to the
' property's own name, used as the key, and resourceCulture. The text therefore comes from the
' resource set chosen for that culture, with the standard fallback through parent cultures to the
' neutral resources. Nothing is stored in these properties, so callers can read any property, in
' any order, as often as needed.
Namespace My.Resources
Partial Friend Module Resources

    ''' <summary>
    ''' The key literal below matches this property name character for character. If no culture in
    ''' the fallback chain holds that key, GetString returns Nothing rather than throwing. If the
    ''' entry exists but is not a string, GetString throws InvalidOperationException.
    ''' </summary>
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpSecSetting_pnlDetail_grpSetting_ctlIpsecIke_btnDelete_Acs() As String
        Get
            ' Global anchors name resolution at the outermost namespace. The long path therefore
            ' binds to the same ResourceManager regardless of the nested My.Resources namespace or
            ' any imports in scope at this point.
            Return Global.DRADEVIO.bt.psa.v4.Plugin.GsLpMPh10Plugin.My.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpSecSetting_pnlDetail_grpSetting_ctlIpsecIke_btnDelete_Acs", resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' The _ToolTip suffix makes this a separate resource entry from the base key above it, so each
    ''' can be localized on its own. If only this entry is missing, this property yields Nothing
    ''' while the base text still resolves.
    ''' </summary>
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpSecSetting_pnlDetail_grpSetting_ctlIpsecIke_btnDelete_Acs_ToolTip() As String
        Get
            ' Worked fallback: if resourceCulture is de-DE, GetString looks in de-DE, then de,
            ' then the neutral resources, and returns the first match. When resourceCulture is
            ' Nothing, the current UI culture of the calling thread starts that chain instead.
            Return Global.DRADEVIO.bt.psa.v4.Plugin.GsLpMPh10Plugin.My.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpSecSetting_pnlDetail_grpSetting_ctlIpsecIke_btnDelete_Acs_ToolTip", resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' This key ends in AcsD, while the Delete key above ends in Acs. The suffixes are literal
    ''' parts of the keys, so these are different entries, and swapping one for the other returns
    ''' different text or Nothing.
    ''' </summary>
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpSecSetting_pnlDetail_grpSetting_ctlIpsecIke_btnEdit_AcsD() As String
        Get
            ' The compiler does not check the key literal against the resource entries. A
            ' misspelled or renamed key compiles fine and only shows up at run time as a Nothing
            ' result. Renaming a property therefore means renaming the literal and the stored
            ' entry together.
            Return Global.DRADEVIO.bt.psa.v4.Plugin.GsLpMPh10Plugin.My.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpSecSetting_pnlDetail_grpSetting_ctlIpsecIke_btnEdit_AcsD", resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Lookups compare keys case-sensitively unless IgnoreCase is set on the ResourceManager. A key
    ''' differing only in letter case, such as acsd against AcsD, would not match.
    ''' </summary>
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpSecSetting_pnlDetail_grpSetting_ctlIpsecIke_btnEdit_AcsD_ToolTip() As String
        Get
            Return Global.DRADEVIO.bt.psa.v4.Plugin.GsLpMPh10Plugin.My.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpSecSetting_pnlDetail_grpSetting_ctlIpsecIke_btnEdit_AcsD_ToolTip", resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' The text is returned exactly as stored, with no String.Format or other substitution here.
    ''' Any combining of this label with a numeric count has to happen where the property is read.
    ''' </summary>
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpSecSetting_pnlDetail_grpSetting_ctlIpsecIke_lblCount() As String
        Get
            Return Global.DRADEVIO.bt.psa.v4.Plugin.GsLpMPh10Plugin.My.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpSecSetting_pnlDetail_grpSetting_ctlIpsecIke_lblCount", resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' This closes the set of six ctlIpsecIke keys: Delete with its tooltip, Edit with its tooltip,
    ''' lblCount and lblDetail.
    ''' </summary>
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpSecSetting_pnlDetail_grpSetting_ctlIpsecIke_lblDetail() As String
        Get
            Return Global.DRADEVIO.bt.psa.v4.Plugin.GsLpMPh10Plugin.My.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpSecSetting_pnlDetail_grpSetting_ctlIpsecIke_lblDetail", resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' The ctlIpsecPfs group starts here with eight keys, from btnAdd_AcsD through lblDetail. Each
    ''' key differs from its ctlIpsecIke counterpart only in the control segment, so each screen's
    ''' labels can be worded differently.
    ''' </summary>
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpSecSetting_pnlDetail_grpSetting_ctlIpsecPfs_btnAdd_AcsD() As String
        Get
            ' resourceCulture is read again on every call, and no result is cached in the
            ' property. A culture change made before the next read takes effect on that read
            ' without any reset step.
            Return Global.DRADEVIO.bt.psa.v4.Plugin.GsLpMPh10Plugin.My.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpSecSetting_pnlDetail_grpSetting_ctlIpsecPfs_btnAdd_AcsD", resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' The tooltip for the PFS Add button pairs with the entry above. As with every _ToolTip key
    ''' here, the base key plus the suffix forms one flat string, not a child of the base entry.
    ''' </summary>
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpSecSetting_pnlDetail_grpSetting_ctlIpsecPfs_btnAdd_AcsD_ToolTip() As String
        Get
            Return Global.DRADEVIO.bt.psa.v4.Plugin.GsLpMPh10Plugin.My.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpSecSetting_pnlDetail_grpSetting_ctlIpsecPfs_btnAdd_AcsD_ToolTip", resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' The PFS Delete key uses the Acs suffix, while the Add and Edit keys around it use AcsD. Any
    ''' code that builds these keys by pattern must keep that difference.
    ''' </summary>
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpSecSetting_pnlDetail_grpSetting_ctlIpsecPfs_btnDelete_Acs() As String
        Get
            Return Global.DRADEVIO.bt.psa.v4.Plugin.GsLpMPh10Plugin.My.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpSecSetting_pnlDetail_grpSetting_ctlIpsecPfs_btnDelete_Acs", resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' This is the tooltip entry for the PFS Delete key. An empty stored value comes back as an
    ''' empty string, while an absent entry comes back as Nothing, so callers that test for one do
    ''' not catch the other.
    ''' </summary>
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpSecSetting_pnlDetail_grpSetting_ctlIpsecPfs_btnDelete_Acs_ToolTip() As String
        Get
            Return Global.DRADEVIO.bt.psa.v4.Plugin.GsLpMPh10Plugin.My.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpSecSetting_pnlDetail_grpSetting_ctlIpsecPfs_btnDelete_Acs_ToolTip", resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpSecSetting_pnlDetail_grpSetting_ctlIpsecPfs_btnEdit_AcsD() As String
        Get
            Return Global.DRADEVIO.bt.psa.v4.Plugin.GsLpMPh10Plugin.My.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpSecSetting_pnlDetail_grpSetting_ctlIpsecPfs_btnEdit_AcsD", resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' The PFS Edit tooltip follows the same lookup and fallback rules as every other getter here.
    ''' </summary>
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpSecSetting_pnlDetail_grpSetting_ctlIpsecPfs_btnEdit_AcsD_ToolTip() As String
        Get
            Return Global.DRADEVIO.bt.psa.v4.Plugin.GsLpMPh10Plugin.My.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpSecSetting_pnlDetail_grpSetting_ctlIpsecPfs_btnEdit_AcsD_ToolTip", resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' This is the PFS count label. Like the IKE one, it is plain text with any count supplied by
    ''' the reader.
    ''' </summary>
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpSecSetting_pnlDetail_grpSetting_ctlIpsecPfs_lblCount() As String
        Get
            Return Global.DRADEVIO.bt.psa.v4.Plugin.GsLpMPh10Plugin.My.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpSecSetting_pnlDetail_grpSetting_ctlIpsecPfs_lblCount", resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' This is the PFS detail label, the last of the eight ctlIpsecPfs keys.
    ''' </summary>
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpSecSetting_pnlDetail_grpSetting_ctlIpsecPfs_lblDetail() As String
        Get
            Return Global.DRADEVIO.bt.psa.v4.Plugin.GsLpMPh10Plugin.My.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpSecSetting_pnlDetail_grpSetting_ctlIpsecPfs_lblDetail", resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' The ctlIpsecSa group starts here and repeats the eight-key PFS layout with the ctlIpsecSa
    ''' segment: Add, Delete and Edit, each with a tooltip, then lblCount and lblDetail.
    ''' </summary>
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpSecSetting_pnlDetail_grpSetting_ctlIpsecSa_btnAdd_AcsD() As String
        Get
            Return Global.DRADEVIO.bt.psa.v4.Plugin.GsLpMPh10Plugin.My.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpSecSetting_pnlDetail_grpSetting_ctlIpsecSa_btnAdd_AcsD", resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpSecSetting_pnlDetail_grpSetting_ctlIpsecSa_btnAdd_AcsD_ToolTip() As String
        Get
            Return Global.DRADEVIO.bt.psa.v4.Plugin.GsLpMPh10Plugin.My.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpSecSetting_pnlDetail_grpSetting_ctlIpsecSa_btnAdd_AcsD_ToolTip", resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' The SA Delete key again ends in Acs rather than AcsD, matching the other two Delete keys.
    ''' </summary>
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpSecSetting_pnlDetail_grpSetting_ctlIpsecSa_btnDelete_Acs() As String
        Get
            Return Global.DRADEVIO.bt.psa.v4.Plugin.GsLpMPh10Plugin.My.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpSecSetting_pnlDetail_grpSetting_ctlIpsecSa_btnDelete_Acs", resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpSecSetting_pnlDetail_grpSetting_ctlIpsecSa_btnDelete_Acs_ToolTip() As String
        Get
            Return Global.DRADEVIO.bt.psa.v4.Plugin.GsLpMPh10Plugin.My.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpSecSetting_pnlDetail_grpSetting_ctlIpsecSa_btnDelete_Acs_ToolTip", resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' This is the SA Edit entry. Only the ctlIpsecSa segment separates it from the PFS and IKE
    ''' Edit keys.
    ''' </summary>
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpSecSetting_pnlDetail_grpSetting_ctlIpsecSa_btnEdit_AcsD() As String
        Get
            Return Global.DRADEVIO.bt.psa.v4.Plugin.GsLpMPh10Plugin.My.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpSecSetting_pnlDetail_grpSetting_ctlIpsecSa_btnEdit_AcsD", resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpSecSetting_pnlDetail_grpSetting_ctlIpsecSa_btnEdit_AcsD_ToolTip() As String
        Get
            Return Global.DRADEVIO.bt.psa.v4.Plugin.GsLpMPh10Plugin.My.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpSecSetting_pnlDetail_grpSetting_ctlIpsecSa_btnEdit_AcsD_ToolTip", resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' This is the SA count label, returned unformatted.
    ''' </summary>
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpSecSetting_pnlDetail_grpSetting_ctlIpsecSa_lblCount() As String
        Get
            Return Global.DRADEVIO.bt.psa.v4.Plugin.GsLpMPh10Plugin.My.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpSecSetting_pnlDetail_grpSetting_ctlIpsecSa_lblCount", resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' This is the SA detail label, the last of the eight ctlIpsecSa keys.
    ''' </summary>
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpSecSetting_pnlDetail_grpSetting_ctlIpsecSa_lblDetail() As String
        Get
            Return Global.DRADEVIO.bt.psa.v4.Plugin.GsLpMPh10Plugin.My.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpSecSetting_pnlDetail_grpSetting_ctlIpsecSa_lblDetail", resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' The ctlIpsecScrapTime group has three keys, lblDetail, lblTitle_Acs and
    ''' txtData_lblSupplement, and no button entries.
    ''' </summary>
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpSecSetting_pnlDetail_grpSetting_ctlIpsecScrapTime_lblDetail() As String
        Get
            Return Global.DRADEVIO.bt.psa.v4.Plugin.GsLpMPh10Plugin.My.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpSecSetting_pnlDetail_grpSetting_ctlIpsecScrapTime_lblDetail", resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' The title key here carries the Acs suffix and has no _ToolTip companion, so reading a
    ''' tooltip for it means adding both a property and an entry.
    ''' </summary>
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpSecSetting_pnlDetail_grpSetting_ctlIpsecScrapTime_lblTitle_Acs() As String
        Get
            Return Global.DRADEVIO.bt.psa.v4.Plugin.GsLpMPh10Plugin.My.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpSecSetting_pnlDetail_grpSetting_ctlIpsecScrapTime_lblTitle_Acs", resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' The underscores in this four-segment key are ordinary characters. ResourceManager treats the
    ''' whole name as one flat key and does not walk txtData or lblSupplement as a hierarchy.
    ''' </summary>
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpSecSetting_pnlDetail_grpSetting_ctlIpsecScrapTime_txtData_lblSupplement() As String
        Get
            Return Global.DRADEVIO.bt.psa.v4.Plugin.GsLpMPh10Plugin.My.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpSecSetting_pnlDetail_grpSetting_ctlIpsecScrapTime_txtData_lblSupplement", resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' This key stops at pnlDetail_lblDetail with no grpSetting segment. It is a distinct entry
    ''' from the group-level lblDetail keys above and resolves separately.
    ''' </summary>
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpSecSetting_pnlDetail_lblDetail() As String
        Get
            Return Global.DRADEVIO.bt.psa.v4.Plugin.GsLpMPh10Plugin.My.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpSecSetting_pnlDetail_lblDetail", resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' This is the pnlMode name label for the IPsec keys. It sits beside pnlDetail in the key path,
    ''' so it does not share text with any pnlDetail entry.
    ''' </summary>
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpSecSetting_pnlMode_lblName() As String
        Get
            Return Global.DRADEVIO.bt.psa.v4.Plugin.GsLpMPh10Plugin.My.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpSecSetting_pnlMode_lblName", resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' The MfpIpV6AddressInfo keys are limited to two here: this title and the pnlMode name below.
    ''' </summary>
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpV6AddressInfo_lblTitle_Acs() As String
        Get
            Return Global.DRADEVIO.bt.psa.v4.Plugin.GsLpMPh10Plugin.My.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpV6AddressInfo_lblTitle_Acs", resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpV6AddressInfo_pnlMode_lblName() As String
        Get
            Return Global.DRADEVIO.bt.psa.v4.Plugin.GsLpMPh10Plugin.My.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpV6AddressInfo_pnlMode_lblName", resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' The MfpIpV6AddressSetting keys begin here: a title, the group caption, an automatic-setting
    ''' checkbox with tooltip and detail, then three keys for each of four address fields.
    ''' </summary>
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpV6AddressSetting_lblTitle_Acs() As String
        Get
            Return Global.DRADEVIO.bt.psa.v4.Plugin.GsLpMPh10Plugin.My.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpV6AddressSetting_lblTitle_Acs", resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' A key ending at grpSetting, with no control segment after it, holds text for the group
    ''' itself rather than for any control inside it.
    ''' </summary>
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpV6AddressSetting_pnlDetail_grpSetting() As String
        Get
            Return Global.DRADEVIO.bt.psa.v4.Plugin.GsLpMPh10Plugin.My.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpV6AddressSetting_pnlDetail_grpSetting", resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' The chkData_Acs key and its _ToolTip partner on the next property give the checkbox two
    ''' separately stored strings.
    ''' </summary>
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpV6AddressSetting_pnlDetail_grpSetting_ctlIpv6Auto_chkData_Acs() As String
        Get
            Return Global.DRADEVIO.bt.psa.v4.Plugin.GsLpMPh10Plugin.My.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpV6AddressSetting_pnlDetail_grpSetting_ctlIpv6Auto_chkData_Acs", resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' This is the tooltip for the ctlIpv6Auto checkbox, read through the same culture fallback as
    ''' its base text.
    ''' </summary>
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpV6AddressSetting_pnlDetail_grpSetting_ctlIpv6Auto_chkData_Acs_ToolTip() As String
        Get
            Return Global.DRADEVIO.bt.psa.v4.Plugin.GsLpMPh10Plugin.My.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpV6AddressSetting_pnlDetail_grpSetting_ctlIpv6Auto_chkData_Acs_ToolTip", resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' This is the detail label for the automatic setting, separate from the checkbox text above.
    ''' </summary>
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpV6AddressSetting_pnlDetail_grpSetting_ctlIpv6Auto_lblDetail() As String
        Get
            Return Global.DRADEVIO.bt.psa.v4.Plugin.GsLpMPh10Plugin.My.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpV6AddressSetting_pnlDetail_grpSetting_ctlIpv6Auto_lblDetail", resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Four controls follow, each with three keys: GatewayAddress, GlobalAddress, LinkLocalAddress
    ''' and PrefixLength, with lblDetail, lblTitle_Acs and txtData_lblSupplement each. That makes
    ''' twelve getters in a fixed order.
    ''' </summary>
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpV6AddressSetting_pnlDetail_grpSetting_ctlIpv6GatewayAddress_lblDetail() As String
        Get
            Return Global.DRADEVIO.bt.psa.v4.Plugin.GsLpMPh10Plugin.My.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpV6AddressSetting_pnlDetail_grpSetting_ctlIpv6GatewayAddress_lblDetail", resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' This is the gateway address title. Like the other lblTitle_Acs keys in this screen, it has
    ''' no tooltip entry.
    ''' </summary>
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpV6AddressSetting_pnlDetail_grpSetting_ctlIpv6GatewayAddress_lblTitle_Acs() As String
        Get
            Return Global.DRADEVIO.bt.psa.v4.Plugin.GsLpMPh10Plugin.My.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpV6AddressSetting_pnlDetail_grpSetting_ctlIpv6GatewayAddress_lblTitle_Acs", resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' This is the supplement text for the gateway input field. It is only a label string, and
    ''' nothing here validates what is typed into the field.
    ''' </summary>
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpV6AddressSetting_pnlDetail_grpSetting_ctlIpv6GatewayAddress_txtData_lblSupplement() As String
        Get
            Return Global.DRADEVIO.bt.psa.v4.Plugin.GsLpMPh10Plugin.My.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpV6AddressSetting_pnlDetail_grpSetting_ctlIpv6GatewayAddress_txtData_lblSupplement", resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' The GlobalAddress trio starts here and matches the gateway layout.
    ''' </summary>
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpV6AddressSetting_pnlDetail_grpSetting_ctlIpv6GlobalAddress_lblDetail() As String
        Get
            Return Global.DRADEVIO.bt.psa.v4.Plugin.GsLpMPh10Plugin.My.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpV6AddressSetting_pnlDetail_grpSetting_ctlIpv6GlobalAddress_lblDetail", resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpV6AddressSetting_pnlDetail_grpSetting_ctlIpv6GlobalAddress_lblTitle_Acs() As String
        Get
            Return Global.DRADEVIO.bt.psa.v4.Plugin.GsLpMPh10Plugin.My.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpV6AddressSetting_pnlDetail_grpSetting_ctlIpv6GlobalAddress_lblTitle_Acs", resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' This is the global address supplement, following the same lookup path as the gateway one.
    ''' </summary>
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpV6AddressSetting_pnlDetail_grpSetting_ctlIpv6GlobalAddress_txtData_lblSupplement() As String
        Get
            Return Global.DRADEVIO.bt.psa.v4.Plugin.GsLpMPh10Plugin.My.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpV6AddressSetting_pnlDetail_grpSetting_ctlIpv6GlobalAddress_txtData_lblSupplement", resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' The LinkLocalAddress trio starts here.
    ''' </summary>
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpV6AddressSetting_pnlDetail_grpSetting_ctlIpv6LinkLocalAddress_lblDetail() As String
        Get
            Return Global.DRADEVIO.bt.psa.v4.Plugin.GsLpMPh10Plugin.My.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpV6AddressSetting_pnlDetail_grpSetting_ctlIpv6LinkLocalAddress_lblDetail", resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpV6AddressSetting_pnlDetail_grpSetting_ctlIpv6LinkLocalAddress_lblTitle_Acs() As String
        Get
            Return Global.DRADEVIO.bt.psa.v4.Plugin.GsLpMPh10Plugin.My.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpV6AddressSetting_pnlDetail_grpSetting_ctlIpv6LinkLocalAddress_lblTitle_Acs", resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' This is the link-local supplement, the third key of its trio.
    ''' </summary>
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpV6AddressSetting_pnlDetail_grpSetting_ctlIpv6LinkLocalAddress_txtData_lblSupplement() As String
        Get
            Return Global.DRADEVIO.bt.psa.v4.Plugin.GsLpMPh10Plugin.My.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpV6AddressSetting_pnlDetail_grpSetting_ctlIpv6LinkLocalAddress_txtData_lblSupplement", resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' The PrefixLength trio starts here. Any numeric range shown in its text is display only, and
    ''' no limit is enforced by this getter.
    ''' </summary>
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpV6AddressSetting_pnlDetail_grpSetting_ctlIpv6PrefixLength_lblDetail() As String
        Get
            Return Global.DRADEVIO.bt.psa.v4.Plugin.GsLpMPh10Plugin.My.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpV6AddressSetting_pnlDetail_grpSetting_ctlIpv6PrefixLength_lblDetail", resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpV6AddressSetting_pnlDetail_grpSetting_ctlIpv6PrefixLength_lblTitle_Acs() As String
        Get
            Return Global.DRADEVIO.bt.psa.v4.Plugin.GsLpMPh10Plugin.My.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpV6AddressSetting_pnlDetail_grpSetting_ctlIpv6PrefixLength_lblTitle_Acs", resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' This is the prefix length supplement, the last of the twelve field keys in this screen.
    ''' </summary>
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpV6AddressSetting_pnlDetail_grpSetting_ctlIpv6PrefixLength_txtData_lblSupplement() As String
        Get
            Return Global.DRADEVIO.bt.psa.v4.Plugin.GsLpMPh10Plugin.My.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpV6AddressSetting_pnlDetail_grpSetting_ctlIpv6PrefixLength_txtData_lblSupplement", resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpV6AddressSetting_pnlDetail_lblDetail() As String
        Get
            Return Global.DRADEVIO.bt.psa.v4.Plugin.GsLpMPh10Plugin.My.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpV6AddressSetting_pnlDetail_lblDetail", resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpV6AddressSetting_pnlMode_lblName() As String
        Get
            Return Global.DRADEVIO.bt.psa.v4.Plugin.GsLpMPh10Plugin.My.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpV6AddressSetting_pnlMode_lblName", resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' The MfpLdapSetting keys start here. Unlike the other screen titles here, this one has a
    ''' _ToolTip partner.
    ''' </summary>
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpLdapSetting_lblTitle_Acs() As String
        Get
            Return Global.DRADEVIO.bt.psa.v4.Plugin.GsLpMPh10Plugin.My.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpLdapSetting_lblTitle_Acs", resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' This is the LDAP title tooltip. Its absence would leave only this property returning
    ''' Nothing.
    ''' </summary>
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpLdapSetting_lblTitle_Acs_ToolTip() As String
        Get
            Return Global.DRADEVIO.bt.psa.v4.Plugin.GsLpMPh10Plugin.My.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpLdapSetting_lblTitle_Acs_ToolTip", resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpLdapSetting_pnlDetail_grpSetting() As String
        Get
            Return Global.DRADEVIO.bt.psa.v4.Plugin.GsLpMPh10Plugin.My.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpLdapSetting_pnlDetail_grpSetting", resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' This is the detail label for the LDAP default server control.
    ''' </summary>
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpLdapSetting_pnlDetail_grpSetting_ctlLdapDefaultServer_lblDetail() As String
        Get
            Return Global.DRADEVIO.bt.psa.v4.Plugin.GsLpMPh10Plugin.My.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpLdapSetting_pnlDetail_grpSetting_ctlLdapDefaultServer_lblDetail", resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' This is the default server title, whose tooltip follows as a separate entry.
    ''' </summary>
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpLdapSetting_pnlDetail_grpSetting_ctlLdapDefaultServer_lblTitle_Acs() As String
        Get
            Return Global.DRADEVIO.bt.psa.v4.Plugin.GsLpMPh10Plugin.My.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpLdapSetting_pnlDetail_grpSetting_ctlLdapDefaultServer_lblTitle_Acs", resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' This is the last getter. It uses the same key-equals-name rule and the same resourceCulture
    ''' argument as every property above, so adding an entry means adding a property and a stored
    ''' string with identical names.
    ''' </summary>
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpLdapSetting_pnlDetail_grpSetting_ctlLdapDefaultServer_lblTitle_Acs_ToolTip() As String
        Get
            Return Global.DRADEVIO.bt.psa.v4.Plugin.GsLpMPh10Plugin.My.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpLdapSetting_pnlDetail_grpSetting_ctlLdapDefaultServer_lblTitle_Acs_ToolTip", resourceCulture)
        End Get
    End Property

End Module
End Namespace
