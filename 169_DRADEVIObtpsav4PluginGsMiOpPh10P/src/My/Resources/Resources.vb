' Exposes localized interface strings for the fax settings and multi-line settings screens as
' read-only properties. Each getter is a single lookup that passes its own property name as the
' key to ResourceManager.GetString, together with resourceCulture. No property keeps any state of
' its own. The only shared state is that manager and culture, so changing resourceCulture
' redirects every property on the next read. The module is Friend and Partial, so code in the same
' assembly reads values as My.Resources members and can never write one back.
Namespace My.Resources

    Partial Friend Module Resources

        ''' <summary>
        ''' The key literal matches the property name character for character. Renaming the
        ''' property, the literal or the resource entry without changing the other two still
        ''' compiles. The getter then finds no entry and returns Nothing.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlDetail_grpSetting_ctlFaxIdName_txtData_lblSupplement() As String
            Get
                ' GetString first searches the resource set for resourceCulture. It then walks up
                ' the parent cultures to the neutral resources. When resourceCulture is Nothing,
                ' the current UI culture of the calling thread is used instead. If the key exists
                ' at no level, the result is Nothing, and a label assigned from it shows no text.
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlDetail_grpSetting_ctlFaxIdName_txtData_lblSupplement", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' Pairs with the entry above through the same key plus _ToolTip, so one gives the visible
        ''' text and the other the tooltip. The two are looked up separately, so a culture may
        ''' supply one and fall back to the neutral resources for the other.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlDetail_grpSetting_ctlFaxIdName_txtData_lblSupplement_ToolTip() As String
            Get
                ' The value is looked up on every read and this module caches nothing.
                ' ResourceManager keeps the resource sets it has loaded, so repeated reads stay
                ' cheap. A changed resourceCulture takes effect on the very next read, with no
                ' reset call.
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlDetail_grpSetting_ctlFaxIdName_txtData_lblSupplement_ToolTip", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' Starts the ctlIntervalOfRedial group. The group has seven keys in this order: lblDetail,
        ''' lblTitle, lblTitle_Acs, lblTitle_Acs_ToolTip, lblTitle_ToolTip, txtData_lblSupplement
        ''' and txtData_lblSupplement_ToolTip. The ctlNumberOfReceive, ctlNumberOfRedial and
        ''' ctlSoundVolume groups below repeat the same seven-key layout.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlDetail_grpSetting_ctlIntervalOfRedial_lblDetail() As String
            Get
                ' GetString throws InvalidOperationException when the entry under this key holds
                ' something other than a string. Converting an entry to an image or other object
                ' breaks this getter at run time, not at compile time.
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlDetail_grpSetting_ctlIntervalOfRedial_lblDetail", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlDetail_grpSetting_ctlIntervalOfRedial_lblTitle() As String
            Get
                ' If neither the requested culture nor any parent up to the neutral resources
                ' yields a resource set, GetString throws MissingManifestResourceException. This
                ' differs from a missing single key, which returns Nothing.
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlDetail_grpSetting_ctlIntervalOfRedial_lblTitle", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' The _Acs entry is a separate key, not derived from lblTitle in any way. Editing the
        ''' visible title text leaves this string unchanged, and the two must be kept in step by
        ''' hand in the resource file.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlDetail_grpSetting_ctlIntervalOfRedial_lblTitle_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlDetail_grpSetting_ctlIntervalOfRedial_lblTitle_Acs", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' The suffixes stack. _Acs_ToolTip is the tooltip key for the _Acs entry, and
        ''' lblTitle_ToolTip below is the tooltip for the plain title. They are two unrelated
        ''' entries that may hold different text.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlDetail_grpSetting_ctlIntervalOfRedial_lblTitle_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlDetail_grpSetting_ctlIntervalOfRedial_lblTitle_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlDetail_grpSetting_ctlIntervalOfRedial_lblTitle_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlDetail_grpSetting_ctlIntervalOfRedial_lblTitle_ToolTip", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' The extra txtData segment places this label inside the control's text-field part, not
        ''' beside its title. The key therefore carries one more path segment than lblTitle or
        ''' lblDetail of the same control.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlDetail_grpSetting_ctlIntervalOfRedial_txtData_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlDetail_grpSetting_ctlIntervalOfRedial_txtData_lblSupplement", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlDetail_grpSetting_ctlIntervalOfRedial_txtData_lblSupplement_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlDetail_grpSetting_ctlIntervalOfRedial_txtData_lblSupplement_ToolTip", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' Every key here is spelled out in its own property, and nothing builds keys from parts.
        ''' Adding a new sub-label for this control needs both a new resource entry and a new
        ''' property written the same way.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlDetail_grpSetting_ctlNumberOfReceive_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlDetail_grpSetting_ctlNumberOfReceive_lblDetail", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlDetail_grpSetting_ctlNumberOfReceive_lblTitle() As String
            Get
                ' Worked lookup: with resourceCulture set to fr-FR, GetString tries the fr-FR set,
                ' then fr, then the neutral resources. It returns the first value found under this
                ' key, or Nothing if all three lack it.
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlDetail_grpSetting_ctlNumberOfReceive_lblTitle", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlDetail_grpSetting_ctlNumberOfReceive_lblTitle_Acs() As String
            Get
                ' ResourceManager lookups can be made from several threads at once. Every read
                ' here goes through the same manager and the same resourceCulture, so a thread
                ' that changes that culture affects what all other threads read.
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlDetail_grpSetting_ctlNumberOfReceive_lblTitle_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlDetail_grpSetting_ctlNumberOfReceive_lblTitle_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlDetail_grpSetting_ctlNumberOfReceive_lblTitle_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlDetail_grpSetting_ctlNumberOfReceive_lblTitle_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlDetail_grpSetting_ctlNumberOfReceive_lblTitle_ToolTip", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' Same layout as the supplement entry of ctlIntervalOfRedial. A form that fills both
        ''' controls reads two distinct keys, and equal text in both comes only from the resource
        ''' file, not from this code.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlDetail_grpSetting_ctlNumberOfReceive_txtData_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlDetail_grpSetting_ctlNumberOfReceive_txtData_lblSupplement", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlDetail_grpSetting_ctlNumberOfReceive_txtData_lblSupplement_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlDetail_grpSetting_ctlNumberOfReceive_txtData_lblSupplement_ToolTip", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' The ctlNumberOfRedial group differs from ctlNumberOfReceive only in the control segment
        ''' of each key. A typo in that one segment silently points a getter at the wrong control's
        ''' text or at no entry.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlDetail_grpSetting_ctlNumberOfRedial_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlDetail_grpSetting_ctlNumberOfRedial_lblDetail", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlDetail_grpSetting_ctlNumberOfRedial_lblTitle() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlDetail_grpSetting_ctlNumberOfRedial_lblTitle", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlDetail_grpSetting_ctlNumberOfRedial_lblTitle_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlDetail_grpSetting_ctlNumberOfRedial_lblTitle_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlDetail_grpSetting_ctlNumberOfRedial_lblTitle_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlDetail_grpSetting_ctlNumberOfRedial_lblTitle_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlDetail_grpSetting_ctlNumberOfRedial_lblTitle_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlDetail_grpSetting_ctlNumberOfRedial_lblTitle_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlDetail_grpSetting_ctlNumberOfRedial_txtData_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlDetail_grpSetting_ctlNumberOfRedial_txtData_lblSupplement", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlDetail_grpSetting_ctlNumberOfRedial_txtData_lblSupplement_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlDetail_grpSetting_ctlNumberOfRedial_txtData_lblSupplement_ToolTip", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' The ctlPrintReceiversName control has only three keys here: chkData_Acs, its ToolTip and
        ''' lblDetail. It has no lblTitle or txtData keys, so code that names such a property for
        ''' this control will not compile.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlDetail_grpSetting_ctlPrintReceiversName_chkData_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlDetail_grpSetting_ctlPrintReceiversName_chkData_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlDetail_grpSetting_ctlPrintReceiversName_chkData_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlDetail_grpSetting_ctlPrintReceiversName_chkData_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' lblDetail is the only entry of this control without a chkData prefix. It sits at the
        ''' same level as the lblDetail keys of the text-field controls.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlDetail_grpSetting_ctlPrintReceiversName_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlDetail_grpSetting_ctlPrintReceiversName_lblDetail", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' ctlReceiveType offers lblDetail and the _Acs title pair, but no plain lblTitle or
        ''' lblTitle_ToolTip property. The ctlRtiInfo and ctlTtiInfo groups below have the same
        ''' three-key shape.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlDetail_grpSetting_ctlReceiveType_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlDetail_grpSetting_ctlReceiveType_lblDetail", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlDetail_grpSetting_ctlReceiveType_lblTitle_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlDetail_grpSetting_ctlReceiveType_lblTitle_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlDetail_grpSetting_ctlReceiveType_lblTitle_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlDetail_grpSetting_ctlReceiveType_lblTitle_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlDetail_grpSetting_ctlRtiInfo_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlDetail_grpSetting_ctlRtiInfo_lblDetail", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' As with ctlReceiveType, the only title text exposed for ctlRtiInfo is the _Acs variant
        ''' and its tooltip.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlDetail_grpSetting_ctlRtiInfo_lblTitle_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlDetail_grpSetting_ctlRtiInfo_lblTitle_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlDetail_grpSetting_ctlRtiInfo_lblTitle_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlDetail_grpSetting_ctlRtiInfo_lblTitle_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' ctlSoundEnable has the same three-key shape as ctlPrintReceiversName: a chkData_Acs
        ''' entry, its tooltip and a lblDetail.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlDetail_grpSetting_ctlSoundEnable_chkData_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlDetail_grpSetting_ctlSoundEnable_chkData_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlDetail_grpSetting_ctlSoundEnable_chkData_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlDetail_grpSetting_ctlSoundEnable_chkData_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlDetail_grpSetting_ctlSoundEnable_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlDetail_grpSetting_ctlSoundEnable_lblDetail", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' ctlSoundVolume returns to the full seven-key layout of the text-field controls, which
        ''' ends with the txtData supplement and its tooltip below.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlDetail_grpSetting_ctlSoundVolume_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlDetail_grpSetting_ctlSoundVolume_lblDetail", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlDetail_grpSetting_ctlSoundVolume_lblTitle() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlDetail_grpSetting_ctlSoundVolume_lblTitle", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlDetail_grpSetting_ctlSoundVolume_lblTitle_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlDetail_grpSetting_ctlSoundVolume_lblTitle_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlDetail_grpSetting_ctlSoundVolume_lblTitle_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlDetail_grpSetting_ctlSoundVolume_lblTitle_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlDetail_grpSetting_ctlSoundVolume_lblTitle_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlDetail_grpSetting_ctlSoundVolume_lblTitle_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlDetail_grpSetting_ctlSoundVolume_txtData_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlDetail_grpSetting_ctlSoundVolume_txtData_lblSupplement", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlDetail_grpSetting_ctlSoundVolume_txtData_lblSupplement_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlDetail_grpSetting_ctlSoundVolume_txtData_lblSupplement_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlDetail_grpSetting_ctlTtiInfo_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlDetail_grpSetting_ctlTtiInfo_lblDetail", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' ctlTtiInfo mirrors ctlRtiInfo key for key, apart from the control segment. Each pair of
        ''' matching entries is still looked up on its own.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlDetail_grpSetting_ctlTtiInfo_lblTitle_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlDetail_grpSetting_ctlTtiInfo_lblTitle_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlDetail_grpSetting_ctlTtiInfo_lblTitle_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlDetail_grpSetting_ctlTtiInfo_lblTitle_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' This key has no grpSetting or control segment, so it belongs to a label on the pnlDetail
        ''' panel itself rather than to any setting control inside the group.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlDetail_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlDetail_lblDetail", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlDetail_lblDetail_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlDetail_lblDetail_ToolTip", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' pnlMode is a second panel of the same MfpFaxSetting screen. Its label is exposed here
        ''' with its name and a tooltip.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlMode_lblName() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlMode_lblName", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlMode_lblName_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlMode_lblName_ToolTip", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' The keys switch to the MfpMultiLineSetting screen from here on. The control segment
        ''' ctlFaxID is a different key from ctlFaxIdName above.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_MdiChild_AdminSetting_MfpMultiLineSetting_pnlDetail_grpSetting_ctlFaxID_lblDetail() As String
            Get
                ' ResourceManager matches keys case-sensitively unless its IgnoreCase property is
                ' set. The casing of FaxID in this literal must therefore equal the casing of the
                ' resource entry exactly.
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_MdiChild_AdminSetting_MfpMultiLineSetting_pnlDetail_grpSetting_ctlFaxID_lblDetail", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_MdiChild_AdminSetting_MfpMultiLineSetting_pnlDetail_grpSetting_ctlFaxID_lblTitle() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_MdiChild_AdminSetting_MfpMultiLineSetting_pnlDetail_grpSetting_ctlFaxID_lblTitle", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_MdiChild_AdminSetting_MfpMultiLineSetting_pnlDetail_grpSetting_ctlFaxID_lblTitle_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_MdiChild_AdminSetting_MfpMultiLineSetting_pnlDetail_grpSetting_ctlFaxID_lblTitle_Acs", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' Follows the same _Acs, _Acs_ToolTip and _ToolTip order as the fax-screen title entries.
        ''' The parallel naming does not link the two screens' texts, and each is a separate entry.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_MdiChild_AdminSetting_MfpMultiLineSetting_pnlDetail_grpSetting_ctlFaxID_lblTitle_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_MdiChild_AdminSetting_MfpMultiLineSetting_pnlDetail_grpSetting_ctlFaxID_lblTitle_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_MdiChild_AdminSetting_MfpMultiLineSetting_pnlDetail_grpSetting_ctlFaxID_lblTitle_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_MdiChild_AdminSetting_MfpMultiLineSetting_pnlDetail_grpSetting_ctlFaxID_lblTitle_ToolTip", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' This control has txtData_lblSupplement but no matching _ToolTip property, unlike the
        ''' supplement labels of the fax screen. Showing a tooltip here needs a new resource entry
        ''' and a new getter.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_MdiChild_AdminSetting_MfpMultiLineSetting_pnlDetail_grpSetting_ctlFaxID_txtData_lblSupplement() As String
            Get
                ' Same pattern as every getter above. An empty string stored under this key comes
                ' back as an empty string, while a key absent at every culture level comes back as
                ' Nothing.
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_MdiChild_AdminSetting_MfpMultiLineSetting_pnlDetail_grpSetting_ctlFaxID_txtData_lblSupplement", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
