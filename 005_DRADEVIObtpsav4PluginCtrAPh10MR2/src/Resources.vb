' Exposes localized UI text as read-only, strongly typed String properties of a Friend module, so
' code in the same assembly reads a property instead of passing a key string around. Every getter
' passes its own name as a literal key to ResourceManager.GetString, together with the
' module-level resourceCulture, so the text returned depends on which culture that field holds at
' the moment of the read. Nothing is stored here, and each read does a fresh lookup. The keys fall
' into families that share a long prefix and differ only in their trailing segments, and several
' keys have a companion ending in _ToolTip that is looked up as a separate entry.
Namespace My.Resources
Partial Friend Module Resources

    ''' <summary>
    ''' Members of a Module are shared, so callers read this as Resources.PropertyName with no
    ''' instance. The string literal in the getter, not the property name, decides which entry is
    ''' fetched, so the two must be changed together. Renaming only the property breaks callers at
    ''' compile time, while editing only the literal compiles cleanly and silently fetches a
    ''' different or absent entry.
    ''' </summary>
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpSecSetting_pnlDetail_grpSetting_ctlIpsecIke_btnDelete_Acs() As String
        Get
            ' When resourceCulture is Nothing, GetString uses the current thread's
            ' CurrentUICulture. With fr-CA set, for example, it tries fr-CA, then fr, then the
            ' neutral resources, and returns the first match, so a partly translated culture falls
            ' back entry by entry rather than as a whole.
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpSecSetting_pnlDetail_grpSetting_ctlIpsecIke_btnDelete_Acs", resourceCulture)
        End Get
    End Property
    
    ''' <summary>
    ''' The _ToolTip key is an entry of its own and is not derived from the base key. A culture can
    ''' therefore supply the tooltip but not the caption, or the other way round, and each getter
    ''' falls back on its own.
    ''' </summary>
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpSecSetting_pnlDetail_grpSetting_ctlIpsecIke_btnDelete_Acs_ToolTip() As String
        Get
            ' If a resource set exists but lacks this key, GetString returns Nothing instead of
            ' throwing. MissingManifestResourceException comes only when no usable resource set is
            ' found at all, so callers that concatenate or measure this value should expect
            ' Nothing.
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpSecSetting_pnlDetail_grpSetting_ctlIpsecIke_btnDelete_Acs_ToolTip", resourceCulture)
        End Get
    End Property
    
    ''' <summary>
    ''' This key ends in AcsD while the Delete keys end in Acs. The suffix is part of the exact
    ''' lookup string, so copying a getter and changing only the middle segment fetches an entry
    ''' that may not exist.
    ''' </summary>
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpSecSetting_pnlDetail_grpSetting_ctlIpsecIke_btnEdit_AcsD() As String
        Get
            ' The lookup uses resourceCulture each time this is read, so a tooltip fetched before
            ' a culture change keeps its old text until the getter is read again.
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpSecSetting_pnlDetail_grpSetting_ctlIpsecIke_btnEdit_AcsD", resourceCulture)
        End Get
    End Property
    
    ''' <summary>
    ''' This is the tooltip partner of the Edit entry above and follows the same rule: base key plus
    ''' _ToolTip, looked up independently.
    ''' </summary>
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpSecSetting_pnlDetail_grpSetting_ctlIpsecIke_btnEdit_AcsD_ToolTip() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpSecSetting_pnlDetail_grpSetting_ctlIpsecIke_btnEdit_AcsD_ToolTip", resourceCulture)
        End Get
    End Property
    
    ''' <summary>
    ''' The getter takes no arguments and does no formatting, so it returns the stored text as is.
    ''' Any number a caller wants to show next to it has to be combined by the caller.
    ''' </summary>
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpSecSetting_pnlDetail_grpSetting_ctlIpsecIke_lblCount() As String
        Get
            ' Like every getter here, this does no trimming, caching or default substitution; the
            ' returned value is exactly what the resource entry holds, or Nothing.
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpSecSetting_pnlDetail_grpSetting_ctlIpsecIke_lblCount", resourceCulture)
        End Get
    End Property
    
    ''' <summary>
    ''' This is the last key with the ctlIpsecIke segment. The next family swaps only that segment,
    ''' so a mistyped segment name yields a key for a different family rather than an error.
    ''' </summary>
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpSecSetting_pnlDetail_grpSetting_ctlIpsecIke_lblDetail() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpSecSetting_pnlDetail_grpSetting_ctlIpsecIke_lblDetail", resourceCulture)
        End Get
    End Property
    
    ''' <summary>
    ''' The ctlIpsecPfs family holds eight keys: Add, Delete and Edit entries, each with a _ToolTip
    ''' partner, plus lblCount and lblDetail. The ctlIpsecSa family further down has the same shape.
    ''' </summary>
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpSecSetting_pnlDetail_grpSetting_ctlIpsecPfs_btnAdd_AcsD() As String
        Get
            ' As with every key here, at least the neutral resources need an entry for this name;
            ' otherwise fallback ends empty and the getter returns Nothing in every culture.
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpSecSetting_pnlDetail_grpSetting_ctlIpsecPfs_btnAdd_AcsD", resourceCulture)
        End Get
    End Property
    
    ''' <summary>
    ''' This is the tooltip partner of the Add entry above. Both use the AcsD suffix, so the tooltip
    ''' key is the base key with _ToolTip appended.
    ''' </summary>
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpSecSetting_pnlDetail_grpSetting_ctlIpsecPfs_btnAdd_AcsD_ToolTip() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpSecSetting_pnlDetail_grpSetting_ctlIpsecPfs_btnAdd_AcsD_ToolTip", resourceCulture)
        End Get
    End Property
    
    ''' <summary>
    ''' Delete in this family uses the Acs suffix, not AcsD, just as in the ctlIpsecIke family.
    ''' </summary>
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpSecSetting_pnlDetail_grpSetting_ctlIpsecPfs_btnDelete_Acs() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpSecSetting_pnlDetail_grpSetting_ctlIpsecPfs_btnDelete_Acs", resourceCulture)
        End Get
    End Property
    
    ''' <summary>
    ''' This is the tooltip entry for the Delete key above. It is fetched on its own, so the two
    ''' values can come from different fallback levels.
    ''' </summary>
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpSecSetting_pnlDetail_grpSetting_ctlIpsecPfs_btnDelete_Acs_ToolTip() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpSecSetting_pnlDetail_grpSetting_ctlIpsecPfs_btnDelete_Acs_ToolTip", resourceCulture)
        End Get
    End Property
    
    ''' <summary>
    ''' Only the ctlIpsecPfs segment separates this key from the Edit key of the ctlIpsecIke family.
    ''' The two are distinct entries and can hold different text.
    ''' </summary>
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpSecSetting_pnlDetail_grpSetting_ctlIpsecPfs_btnEdit_AcsD() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpSecSetting_pnlDetail_grpSetting_ctlIpsecPfs_btnEdit_AcsD", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpSecSetting_pnlDetail_grpSetting_ctlIpsecPfs_btnEdit_AcsD_ToolTip() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpSecSetting_pnlDetail_grpSetting_ctlIpsecPfs_btnEdit_AcsD_ToolTip", resourceCulture)
        End Get
    End Property
    
    ''' <summary>
    ''' This is read under the same resourceCulture as its neighbours, but each getter looks up
    ''' alone. If the culture changes between two reads, a caller can end up with strings in mixed
    ''' languages.
    ''' </summary>
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpSecSetting_pnlDetail_grpSetting_ctlIpsecPfs_lblCount() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpSecSetting_pnlDetail_grpSetting_ctlIpsecPfs_lblCount", resourceCulture)
        End Get
    End Property
    
    ''' <summary>
    ''' This ends the ctlIpsecPfs family. Its lblDetail entry is separate from the lblDetail keys at
    ''' the panel level further down, even though the last segment matches.
    ''' </summary>
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpSecSetting_pnlDetail_grpSetting_ctlIpsecPfs_lblDetail() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpSecSetting_pnlDetail_grpSetting_ctlIpsecPfs_lblDetail", resourceCulture)
        End Get
    End Property
    
    ''' <summary>
    ''' The ctlIpsecSa family starts here with the same eight-key layout as ctlIpsecPfs, so an edit
    ''' made to one family's keys usually needs a matching edit here.
    ''' </summary>
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpSecSetting_pnlDetail_grpSetting_ctlIpsecSa_btnAdd_AcsD() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpSecSetting_pnlDetail_grpSetting_ctlIpsecSa_btnAdd_AcsD", resourceCulture)
        End Get
    End Property
    
    ''' <summary>
    ''' This is the tooltip partner of the Add key above, formed by appending _ToolTip to the exact
    ''' AcsD key.
    ''' </summary>
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpSecSetting_pnlDetail_grpSetting_ctlIpsecSa_btnAdd_AcsD_ToolTip() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpSecSetting_pnlDetail_grpSetting_ctlIpsecSa_btnAdd_AcsD_ToolTip", resourceCulture)
        End Get
    End Property
    
    ''' <summary>
    ''' This Delete key keeps the Acs suffix used by the Delete keys of both earlier families.
    ''' </summary>
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpSecSetting_pnlDetail_grpSetting_ctlIpsecSa_btnDelete_Acs() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpSecSetting_pnlDetail_grpSetting_ctlIpsecSa_btnDelete_Acs", resourceCulture)
        End Get
    End Property
    
    ''' <summary>
    ''' This tooltip exists only if the resource file has an entry with exactly this name; without
    ''' one, this getter alone returns Nothing.
    ''' </summary>
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpSecSetting_pnlDetail_grpSetting_ctlIpsecSa_btnDelete_Acs_ToolTip() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpSecSetting_pnlDetail_grpSetting_ctlIpsecSa_btnDelete_Acs_ToolTip", resourceCulture)
        End Get
    End Property
    
    ''' <summary>
    ''' This is the Edit key for the ctlIpsecSa family, with the AcsD suffix like the other Edit
    ''' keys.
    ''' </summary>
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpSecSetting_pnlDetail_grpSetting_ctlIpsecSa_btnEdit_AcsD() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpSecSetting_pnlDetail_grpSetting_ctlIpsecSa_btnEdit_AcsD", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpSecSetting_pnlDetail_grpSetting_ctlIpsecSa_btnEdit_AcsD_ToolTip() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpSecSetting_pnlDetail_grpSetting_ctlIpsecSa_btnEdit_AcsD_ToolTip", resourceCulture)
        End Get
    End Property
    
    ''' <summary>
    ''' This is the count label key for ctlIpsecSa. The getter returns static text only, so any live
    ''' value is formatted in by the caller.
    ''' </summary>
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpSecSetting_pnlDetail_grpSetting_ctlIpsecSa_lblCount() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpSecSetting_pnlDetail_grpSetting_ctlIpsecSa_lblCount", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpSecSetting_pnlDetail_grpSetting_ctlIpsecSa_lblDetail() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpSecSetting_pnlDetail_grpSetting_ctlIpsecSa_lblDetail", resourceCulture)
        End Get
    End Property
    
    ''' <summary>
    ''' The ctlIpsecScrapTime family has three keys and no _ToolTip entries, so callers that expect
    ''' a tooltip for it get no matching getter in this module.
    ''' </summary>
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpSecSetting_pnlDetail_grpSetting_ctlIpsecScrapTime_lblDetail() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpSecSetting_pnlDetail_grpSetting_ctlIpsecScrapTime_lblDetail", resourceCulture)
        End Get
    End Property
    
    ''' <summary>
    ''' Acs here ends a lblTitle key rather than a button key, so the suffix alone does not tell
    ''' which kind of control segment the key belongs to.
    ''' </summary>
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpSecSetting_pnlDetail_grpSetting_ctlIpsecScrapTime_lblTitle_Acs() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpSecSetting_pnlDetail_grpSetting_ctlIpsecScrapTime_lblTitle_Acs", resourceCulture)
        End Get
    End Property
    
    ''' <summary>
    ''' The segment chain ctlIpsecScrapTime_txtData_lblSupplement is one level deeper than its
    ''' neighbours. The key is still a single flat string, and the nesting exists only in the
    ''' naming.
    ''' </summary>
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpSecSetting_pnlDetail_grpSetting_ctlIpsecScrapTime_txtData_lblSupplement() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpSecSetting_pnlDetail_grpSetting_ctlIpsecScrapTime_txtData_lblSupplement", resourceCulture)
        End Get
    End Property
    
    ''' <summary>
    ''' This key sits at the pnlDetail level, one step above the grpSetting keys, and stands apart
    ''' from every ctl-level lblDetail entry.
    ''' </summary>
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpSecSetting_pnlDetail_lblDetail() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpSecSetting_pnlDetail_lblDetail", resourceCulture)
        End Get
    End Property
    
    ''' <summary>
    ''' This is the only pnlMode key under the MfpIpSecSetting prefix.
    ''' </summary>
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpSecSetting_pnlMode_lblName() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpSecSetting_pnlMode_lblName", resourceCulture)
        End Get
    End Property
    
    ''' <summary>
    ''' The MfpIpV6AddressInfo prefix starts here with two keys, a lblTitle_Acs and a
    ''' pnlMode_lblName, which are separate from the similarly named MfpIpV6AddressSetting keys
    ''' below.
    ''' </summary>
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpV6AddressInfo_lblTitle_Acs() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpV6AddressInfo_lblTitle_Acs", resourceCulture)
        End Get
    End Property
    
    ''' <summary>
    ''' This shares the pnlMode_lblName ending with other prefixes, but the full key differs, so
    ''' each prefix is translated on its own.
    ''' </summary>
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpV6AddressInfo_pnlMode_lblName() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpV6AddressInfo_pnlMode_lblName", resourceCulture)
        End Get
    End Property
    
    ''' <summary>
    ''' The MfpIpV6AddressSetting prefix starts here and runs through the pnlMode key below.
    ''' </summary>
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpV6AddressSetting_lblTitle_Acs() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpV6AddressSetting_lblTitle_Acs", resourceCulture)
        End Get
    End Property
    
    ''' <summary>
    ''' This key ends at the grpSetting segment itself rather than at a control inside it, giving
    ''' the group its own text apart from its controls.
    ''' </summary>
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpV6AddressSetting_pnlDetail_grpSetting() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpV6AddressSetting_pnlDetail_grpSetting", resourceCulture)
        End Get
    End Property
    
    ''' <summary>
    ''' This is a chkData key with the Acs suffix; it has a _ToolTip partner just below.
    ''' </summary>
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpV6AddressSetting_pnlDetail_grpSetting_ctlIpv6Auto_chkData_Acs() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpV6AddressSetting_pnlDetail_grpSetting_ctlIpv6Auto_chkData_Acs", resourceCulture)
        End Get
    End Property
    
    ''' <summary>
    ''' This tooltip is looked up on its own; a culture may translate the checkbox caption without
    ''' translating this entry.
    ''' </summary>
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpV6AddressSetting_pnlDetail_grpSetting_ctlIpv6Auto_chkData_Acs_ToolTip() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpV6AddressSetting_pnlDetail_grpSetting_ctlIpv6Auto_chkData_Acs_ToolTip", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpV6AddressSetting_pnlDetail_grpSetting_ctlIpv6Auto_lblDetail() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpV6AddressSetting_pnlDetail_grpSetting_ctlIpv6Auto_lblDetail", resourceCulture)
        End Get
    End Property
    
    ''' <summary>
    ''' From here the IPv6 controls, GatewayAddress, GlobalAddress, LinkLocalAddress and
    ''' PrefixLength, each get a lblDetail, lblTitle_Acs and txtData_lblSupplement triple, twelve
    ''' keys in all, with no tooltips.
    ''' </summary>
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpV6AddressSetting_pnlDetail_grpSetting_ctlIpv6GatewayAddress_lblDetail() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpV6AddressSetting_pnlDetail_grpSetting_ctlIpv6GatewayAddress_lblDetail", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpV6AddressSetting_pnlDetail_grpSetting_ctlIpv6GatewayAddress_lblTitle_Acs() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpV6AddressSetting_pnlDetail_grpSetting_ctlIpv6GatewayAddress_lblTitle_Acs", resourceCulture)
        End Get
    End Property
    
    ''' <summary>
    ''' Supplement keys follow the same txtData_lblSupplement tail used in the ctlIpsecScrapTime
    ''' family, so only the control segment tells them apart.
    ''' </summary>
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpV6AddressSetting_pnlDetail_grpSetting_ctlIpv6GatewayAddress_txtData_lblSupplement() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpV6AddressSetting_pnlDetail_grpSetting_ctlIpv6GatewayAddress_txtData_lblSupplement", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpV6AddressSetting_pnlDetail_grpSetting_ctlIpv6GlobalAddress_lblDetail() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpV6AddressSetting_pnlDetail_grpSetting_ctlIpv6GlobalAddress_lblDetail", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpV6AddressSetting_pnlDetail_grpSetting_ctlIpv6GlobalAddress_lblTitle_Acs() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpV6AddressSetting_pnlDetail_grpSetting_ctlIpv6GlobalAddress_lblTitle_Acs", resourceCulture)
        End Get
    End Property
    
    ''' <summary>
    ''' This is the GlobalAddress supplement entry. Like its siblings, it comes back exactly as
    ''' stored, so any example or range text it holds is not checked against real input here.
    ''' </summary>
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpV6AddressSetting_pnlDetail_grpSetting_ctlIpv6GlobalAddress_txtData_lblSupplement() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpV6AddressSetting_pnlDetail_grpSetting_ctlIpv6GlobalAddress_txtData_lblSupplement", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpV6AddressSetting_pnlDetail_grpSetting_ctlIpv6LinkLocalAddress_lblDetail() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpV6AddressSetting_pnlDetail_grpSetting_ctlIpv6LinkLocalAddress_lblDetail", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpV6AddressSetting_pnlDetail_grpSetting_ctlIpv6LinkLocalAddress_lblTitle_Acs() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpV6AddressSetting_pnlDetail_grpSetting_ctlIpv6LinkLocalAddress_lblTitle_Acs", resourceCulture)
        End Get
    End Property
    
    ''' <summary>
    ''' This is the LinkLocalAddress supplement key, identical in tail to its three sibling
    ''' controls.
    ''' </summary>
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpV6AddressSetting_pnlDetail_grpSetting_ctlIpv6LinkLocalAddress_txtData_lblSupplement() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpV6AddressSetting_pnlDetail_grpSetting_ctlIpv6LinkLocalAddress_txtData_lblSupplement", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpV6AddressSetting_pnlDetail_grpSetting_ctlIpv6PrefixLength_lblDetail() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpV6AddressSetting_pnlDetail_grpSetting_ctlIpv6PrefixLength_lblDetail", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpV6AddressSetting_pnlDetail_grpSetting_ctlIpv6PrefixLength_lblTitle_Acs() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpV6AddressSetting_pnlDetail_grpSetting_ctlIpv6PrefixLength_lblTitle_Acs", resourceCulture)
        End Get
    End Property
    
    ''' <summary>
    ''' The PrefixLength supplement getter returns text only; nothing in this module enforces any
    ''' numeric range for the prefix length.
    ''' </summary>
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpV6AddressSetting_pnlDetail_grpSetting_ctlIpv6PrefixLength_txtData_lblSupplement() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpV6AddressSetting_pnlDetail_grpSetting_ctlIpv6PrefixLength_txtData_lblSupplement", resourceCulture)
        End Get
    End Property
    
    ''' <summary>
    ''' This is the pnlDetail-level detail key for the MfpIpV6AddressSetting prefix, separate from
    ''' the per-control lblDetail keys above it.
    ''' </summary>
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpV6AddressSetting_pnlDetail_lblDetail() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpV6AddressSetting_pnlDetail_lblDetail", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpV6AddressSetting_pnlMode_lblName() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpV6AddressSetting_pnlMode_lblName", resourceCulture)
        End Get
    End Property
    
    ''' <summary>
    ''' The MfpLdapSetting prefix starts here. Unlike the IPv6 title keys, its lblTitle_Acs key has
    ''' a _ToolTip partner.
    ''' </summary>
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpLdapSetting_lblTitle_Acs() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpLdapSetting_lblTitle_Acs", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpLdapSetting_lblTitle_Acs_ToolTip() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpLdapSetting_lblTitle_Acs_ToolTip", resourceCulture)
        End Get
    End Property
    
    ''' <summary>
    ''' This is the group-level key for the LDAP settings, parallel to the IPv6 grpSetting key
    ''' above.
    ''' </summary>
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpLdapSetting_pnlDetail_grpSetting() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpLdapSetting_pnlDetail_grpSetting", resourceCulture)
        End Get
    End Property
    
    ''' <summary>
    ''' The ctlLdapDefaultServer control has a lblDetail and a lblTitle_Acs key, and its text is
    ''' resolved through the same culture fallback as every other getter.
    ''' </summary>
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpLdapSetting_pnlDetail_grpSetting_ctlLdapDefaultServer_lblDetail() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpLdapSetting_pnlDetail_grpSetting_ctlLdapDefaultServer_lblDetail", resourceCulture)
        End Get
    End Property
    
    ''' <summary>
    ''' This is the last getter in the module. Any key added after it must follow the same pattern
    ''' of matching the literal to the resource entry name, or the new getter returns Nothing.
    ''' </summary>
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpLdapSetting_pnlDetail_grpSetting_ctlLdapDefaultServer_lblTitle_Acs() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpLdapSetting_pnlDetail_grpSetting_ctlLdapDefaultServer_lblTitle_Acs", resourceCulture)
        End Get
    End Property
    
End Module
End Namespace
