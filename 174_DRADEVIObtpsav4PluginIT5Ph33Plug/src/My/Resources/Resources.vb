' Exposes a fixed set of read-only text entries, each fetched by key from the module's
' ResourceManager for the culture held in resourceCulture. Every property has the same body: it
' passes a literal key equal to its own name to ResourceManager.GetString and returns the result.
' The properties keep no state of their own. They share only ResourceManager and resourceCulture,
' so a change to resourceCulture alters what every later call returns. No call order is required,
' because each Get is an independent lookup with no side effects visible from this code.
Namespace My.Resources

    Partial Friend Module Resources

        ''' <summary>
        ''' Module members are implicitly Shared, so callers read this without an instance. Friend
        ''' keeps it inside the assembly, and ReadOnly means it exposes only a getter. Renaming the
        ''' property alone does not change the key below, because the key is a separate string
        ''' literal.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpSleepSetting_pnlDetail_grpSetting_ctlLowPowerValue_txtData_lblSupplement_ToolTip() As String
            Get
                ' The three literals "…_Mfp", "SleepSetting_…_ToolTi" and "p" join into exactly
                ' the property name. Joining constants with & is folded at compile time, so the
                ' split costs nothing at run time. A stray space or typo at any split point
                ' changes the key, and GetString then returns Nothing for it.
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_MdiChild_AdminSetting_PowerManage_Mfp" & _
                        "SleepSetting_pnlDetail_grpSetting_ctlLowPowerValue_txtData_lblSupplement_ToolTi" & _
                        "p", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' This lblDetail entry and the ToolTip entries near it are separate keys in the resource
        ''' data. Finding one does not mean the other exists.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpSleepSetting_pnlDetail_grpSetting_ctlSavePowerKey_lblDetail() As String
            Get
                ' When the culture in resourceCulture has no entry for this key, ResourceManager
                ' walks the parent cultures down to the neutral resources. The text may therefore
                ' come from a less specific language.
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_MdiChild_AdminSetting_PowerManage_Mfp" & _
                        "SleepSetting_pnlDetail_grpSetting_ctlSavePowerKey_lblDetail", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' _Acs and _Acs_ToolTip are independent keys: each needs its own row in the resource data,
        ''' and this getter reads only the first.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpSleepSetting_pnlDetail_grpSetting_ctlSavePowerKey_lblTitle_Acs() As String
            Get
                ' When resourceCulture is Nothing, GetString uses the thread's CurrentUICulture.
                ' The same property can then return different text on threads with different UI
                ' cultures.
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_MdiChild_AdminSetting_PowerManage_Mfp" & _
                        "SleepSetting_pnlDetail_grpSetting_ctlSavePowerKey_lblTitle_Acs", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' Pairs with the _Acs property above. Code that shows both must call both, since neither
        ''' getter reads the other's key.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpSleepSetting_pnlDetail_grpSetting_ctlSavePowerKey_lblTitle_Acs_ToolTip() As String
            Get
                ' The key here is the previous key plus "_ToolTip". Dropping that suffix would
                ' silently return the main text instead of the tip text.
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_MdiChild_AdminSetting_PowerManage_Mfp" & _
                        "SleepSetting_pnlDetail_grpSetting_ctlSavePowerKey_lblTitle_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' GetString throws InvalidOperationException if the entry stored under this key is not a
        ''' string, such as an image. Each resource behind these getters must therefore be text.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpSleepSetting_pnlDetail_grpSetting_ctlSleepMode_chkData_Acs() As String
            Get
                ' The getter holds no cached copy, so each read repeats the lookup. Any caching
                ' lies inside ResourceManager, which keeps loaded resource sets between calls.
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_MdiChild_AdminSetting_PowerManage_Mfp" & _
                        "SleepSetting_pnlDetail_grpSetting_ctlSleepMode_chkData_Acs", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' Same pattern as every other getter. Only the key literal distinguishes it, so the key is
        ''' the single thing to check when a wrong string appears.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpSleepSetting_pnlDetail_grpSetting_ctlSleepMode_chkData_Acs_ToolTip() As String
            Get
                ' A missing key gives Nothing, not an exception. Callers that concatenate or
                ' measure the text must tolerate Nothing.
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_MdiChild_AdminSetting_PowerManage_Mfp" & _
                        "SleepSetting_pnlDetail_grpSetting_ctlSleepMode_chkData_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' Belongs to the same ctlSleepMode group as the two _Acs properties before it. Its key has
        ''' no suffix and is looked up on its own.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpSleepSetting_pnlDetail_grpSetting_ctlSleepMode_lblDetail() As String
            Get
                ' If neither the requested culture nor any parent, including the neutral
                ' resources, can be loaded, ResourceManager raises
                ' MissingManifestResourceException rather than returning Nothing.
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_MdiChild_AdminSetting_PowerManage_Mfp" & _
                        "SleepSetting_pnlDetail_grpSetting_ctlSleepMode_lblDetail", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' lblTitleName_Acs differs from the ctlSavePowerKey lblTitle_Acs key above by the word
        ''' "Name". Copying one key into the other would load the wrong entry without any error.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpSleepSetting_pnlDetail_grpSetting_ctlSleepMode_lblTitleName_Acs() As String
            Get
                ' The key is spread across two literals, "…_Mfp" and
                ' "SleepSetting_…_lblTitleName_Acs", and they join into the property name.
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_MdiChild_AdminSetting_PowerManage_Mfp" & _
                        "SleepSetting_pnlDetail_grpSetting_ctlSleepMode_lblTitleName_Acs", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' Its ToolTip companion must be kept in step by hand: renaming the base key in the
        ''' resource data does not carry over to this one.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpSleepSetting_pnlDetail_grpSetting_ctlSleepMode_lblTitleName_Acs_ToolTip() As String
            Get
                ' Compared with the base key, only "_ToolTip" is appended, so both entries sort
                ' next to each other in the resource data.
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_MdiChild_AdminSetting_PowerManage_Mfp" & _
                        "SleepSetting_pnlDetail_grpSetting_ctlSleepMode_lblTitleName_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' The nested path txtItem_lblSupplement in this key has the same shape as the
        ''' ctlLowPowerValue txtData_lblSupplement entry at the top, but the middle part differs.
        ''' The two keys never collide.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpSleepSetting_pnlDetail_grpSetting_ctlSleepMode_txtItem_lblSupplement() As String
            Get
                ' The culture comes from resourceCulture on every call. Switching it between two
                ' reads of this property can give two different languages.
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_MdiChild_AdminSetting_PowerManage_Mfp" & _
                        "SleepSetting_pnlDetail_grpSetting_ctlSleepMode_txtItem_lblSupplement", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' The longest suffix chain in the SleepMode group. The literal must carry every segment,
        ''' because GetString does no partial or prefix matching.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpSleepSetting_pnlDetail_grpSetting_ctlSleepMode_txtItem_lblSupplement_ToolTip() As String
            Get
                ' This call returns whatever text is stored under the key, with no trimming or
                ' formatting applied.
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_MdiChild_AdminSetting_PowerManage_Mfp" & _
                        "SleepSetting_pnlDetail_grpSetting_ctlSleepMode_txtItem_lblSupplement_ToolTip", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' A shorter key at the pnlDetail level, not inside grpSetting. It is a distinct entry from
        ''' the grpSetting lblDetail keys, though the names end alike.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpSleepSetting_pnlDetail_lblDetail() As String
            Get
                ' The literal joins "…_Mfp" with "SleepSetting_pnlDetail_lblDetail". Removing
                ' "grpSetting" is what keeps it apart from the grpSetting lblDetail keys.
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_MdiChild_AdminSetting_PowerManage_Mfp" & _
                        "SleepSetting_pnlDetail_lblDetail", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' The ToolTip variant of the pnlDetail lblDetail entry, looked up by its own key.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpSleepSetting_pnlDetail_lblDetail_ToolTip() As String
            Get
                ' Like every getter here, it passes resourceCulture explicitly, so it does not
                ' rely on GetString's single-argument overload.
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_MdiChild_AdminSetting_PowerManage_Mfp" & _
                        "SleepSetting_pnlDetail_lblDetail_ToolTip", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' Under pnlMode, separate from pnlDetail. This is the only place the lblName key is read
        ''' in this code.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpSleepSetting_pnlMode_lblName() As String
            Get
                ' The joined key is "…_Mfp" plus "SleepSetting_pnlMode_lblName", which equals the
                ' property name.
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_MdiChild_AdminSetting_PowerManage_Mfp" & _
                        "SleepSetting_pnlMode_lblName", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' Its key adds "_ToolTip" to the lblName key. A missing tip entry yields Nothing even when
        ''' lblName itself resolves.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpSleepSetting_pnlMode_lblName_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_MdiChild_AdminSetting_PowerManage_Mfp" & _
                        "SleepSetting_pnlMode_lblName_ToolTip", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' The first MfpWeeklyTimerSetting key. From here on the second literal begins with
        ''' "WeeklyTimerSetting" instead of "SleepSetting", while the first literal stays the same.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_lblTitle_Acs() As String
            Get
                ' Joins "…_Mfp" and "WeeklyTimerSetting_lblTitle_Acs". The shared first literal
                ' means a typo in it would break every key in the module.
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_MdiChild_AdminSetting_PowerManage_Mfp" & _
                        "WeeklyTimerSetting_lblTitle_Acs", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' Independent of the lblTitle_Acs entry above. Each is resolved by its own call.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_lblTitle_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_MdiChild_AdminSetting_PowerManage_Mfp" & _
                        "WeeklyTimerSetting_lblTitle_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' The key ends at grpSetting with no control segment. It is a separate entry from the
        ''' deeper grpSetting_ctl… keys that share its prefix.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting() As String
            Get
                ' Lookup is by exact key, so this entry is not a fallback for the longer keys
                ' below that begin with the same text.
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_MdiChild_AdminSetting_PowerManage_Mfp" & _
                        "WeeklyTimerSetting_pnlDetail_grpSetting", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' The split falls inside a word here: "…_chkD" and "ata_Acs" join into "chkData_Acs". The
        ''' break point therefore must not gain a space.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlAdminWeeklyTimerLearningSetting_chkData_Acs() As String
            Get
                ' Three literals make up this key. Only their exact joined text is sent to
                ' GetString.
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_MdiChild_AdminSetting_PowerManage_Mfp" & _
                        "WeeklyTimerSetting_pnlDetail_grpSetting_ctlAdminWeeklyTimerLearningSetting_chkD" & _
                        "ata_Acs", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' "…_chkU" joined with "sageDataClear_Acs" gives "chkUsageDataClear_Acs", matching the
        ''' property name.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlAdminWeeklyTimerLearningSetting_chkUsageDataClear_Acs() As String
            Get
                ' Same culture rules as the rest. Fallback to parent cultures applies to this key
                ' on its own, not to the group.
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_MdiChild_AdminSetting_PowerManage_Mfp" & _
                        "WeeklyTimerSetting_pnlDetail_grpSetting_ctlAdminWeeklyTimerLearningSetting_chkU" & _
                        "sageDataClear_Acs", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' "…_lblA" plus "utoAdjustmentLevel_Acs" forms "lblAutoAdjustmentLevel_Acs". The split
        ''' lands mid-word, as in the chkData key above.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlAdminWeeklyTimerLearningSetting_lblAutoAdjustmentLevel_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_MdiChild_AdminSetting_PowerManage_Mfp" & _
                        "WeeklyTimerSetting_pnlDetail_grpSetting_ctlAdminWeeklyTimerLearningSetting_lblA" & _
                        "utoAdjustmentLevel_Acs", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' "…_lblD" plus "etail" forms "lblDetail". A key for a different control that also ends in
        ''' lblDetail is still a separate entry.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlAdminWeeklyTimerLearningSetting_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_MdiChild_AdminSetting_PowerManage_Mfp" & _
                        "WeeklyTimerSetting_pnlDetail_grpSetting_ctlAdminWeeklyTimerLearningSetting_lblD" & _
                        "etail", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' Under ctlOffPowerMode. It returns Nothing if the resource data lacks this exact key.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlOffPowerMode_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_MdiChild_AdminSetting_PowerManage_Mfp" & _
                        "WeeklyTimerSetting_pnlDetail_grpSetting_ctlOffPowerMode_lblDetail", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' The _Acs entry for the same control. It is read separately from the lblDetail entry
        ''' above it.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlOffPowerMode_lblTitle_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_MdiChild_AdminSetting_PowerManage_Mfp" & _
                        "WeeklyTimerSetting_pnlDetail_grpSetting_ctlOffPowerMode_lblTitle_Acs", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' Starts the ctlWeeklyTimerEnable group. Its key fits in two literals.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerEnable_chkData_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_MdiChild_AdminSetting_PowerManage_Mfp" & _
                        "WeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerEnable_chkData_Acs", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' "…_ToolTi" plus "p" ends the key, which is the same single-letter split seen in the
        ''' first property.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerEnable_chkData_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_MdiChild_AdminSetting_PowerManage_Mfp" & _
                        "WeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerEnable_chkData_Acs_ToolTi" & _
                        "p", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' A lblDetail key for ctlWeeklyTimerEnable, distinct from the other lblDetail keys only by
        ''' its control segment.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerEnable_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_MdiChild_AdminSetting_PowerManage_Mfp" & _
                        "WeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerEnable_lblDetail", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' Uses lblTitleName_Acs, not lblTitle_Acs. The two forms appear under different controls
        ''' and must not be swapped.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerEnable_lblTitleName_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_MdiChild_AdminSetting_PowerManage_Mfp" & _
                        "WeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerEnable_lblTitleName_Acs", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' Begins the ctlWeeklyTimerFri group. Every key in it carries "ctlWeeklyTimerFri", so each
        ''' has its own resource entry.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerFri_chkData_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_MdiChild_AdminSetting_PowerManage_Mfp" & _
                        "WeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerFri_chkData_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerFri_chkData_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_MdiChild_AdminSetting_PowerManage_Mfp" & _
                        "WeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerFri_chkData_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' "…_lblOffTim" plus "e_Acs" forms "lblOffTime_Acs". The nested ctlTimeRange segment
        ''' separates it from the plain lblOffTime key further down.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerFri_ctlTimeRange_lblOffTime_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_MdiChild_AdminSetting_PowerManage_Mfp" & _
                        "WeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerFri_ctlTimeRange_lblOffTim" & _
                        "e_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerFri_ctlTimeRange_lblOffTime_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_MdiChild_AdminSetting_PowerManage_Mfp" & _
                        "WeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerFri_ctlTimeRange_lblOffTim" & _
                        "e_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' The OnTime counterpart. Its split "…_lblOnTim" plus "e_Acs" mirrors the OffTime key, one
        ''' letter shorter.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerFri_ctlTimeRange_lblOnTime_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_MdiChild_AdminSetting_PowerManage_Mfp" & _
                        "WeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerFri_ctlTimeRange_lblOnTim" & _
                        "e_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerFri_ctlTimeRange_lblOnTime_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_MdiChild_AdminSetting_PowerManage_Mfp" & _
                        "WeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerFri_ctlTimeRange_lblOnTim" & _
                        "e_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' "…_numOffTi" plus "me_lblSep" forms "numOffTime_lblSep". This separator entry sits under
        ''' numOffTime, apart from the numOnTime one.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerFri_ctlTimeRange_numOffTime_lblSep() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_MdiChild_AdminSetting_PowerManage_Mfp" & _
                        "WeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerFri_ctlTimeRange_numOffTi" & _
                        "me_lblSep", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerFri_ctlTimeRange_numOffTime_lblSep_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_MdiChild_AdminSetting_PowerManage_Mfp" & _
                        "WeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerFri_ctlTimeRange_numOffTi" & _
                        "me_lblSep_ToolTip", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' The separator entry under numOnTime. Its text is looked up independently from the
        ''' numOffTime separator, even if both hold the same value.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerFri_ctlTimeRange_numOnTime_lblSep() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_MdiChild_AdminSetting_PowerManage_Mfp" & _
                        "WeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerFri_ctlTimeRange_numOnTim" & _
                        "e_lblSep", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerFri_ctlTimeRange_numOnTime_lblSep_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_MdiChild_AdminSetting_PowerManage_Mfp" & _
                        "WeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerFri_ctlTimeRange_numOnTim" & _
                        "e_lblSep_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerFri_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_MdiChild_AdminSetting_PowerManage_Mfp" & _
                        "WeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerFri_lblDetail", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' The plain lblOffTime key without ctlTimeRange is a different entry from the
        ''' ctlTimeRange_lblOffTime_Acs key above.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerFri_lblOffTime() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_MdiChild_AdminSetting_PowerManage_Mfp" & _
                        "WeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerFri_lblOffTime", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerFri_lblOffTime_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_MdiChild_AdminSetting_PowerManage_Mfp" & _
                        "WeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerFri_lblOffTime_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerFri_lblOnTime() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_MdiChild_AdminSetting_PowerManage_Mfp" & _
                        "WeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerFri_lblOnTime", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerFri_lblOnTime_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_MdiChild_AdminSetting_PowerManage_Mfp" & _
                        "WeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerFri_lblOnTime_ToolTip", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' A lblWeekDay entry for the Fri control. Any other day would need its own key.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerFri_lblWeekDay() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_MdiChild_AdminSetting_PowerManage_Mfp" & _
                        "WeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerFri_lblWeekDay", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerFri_lblWeekDay_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_MdiChild_AdminSetting_PowerManage_Mfp" & _
                        "WeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerFri_lblWeekDay_ToolTip", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' Begins the ctlWeeklyTimerLunchTimeOff group, which follows the same key layout as the
        ''' Fri group.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerLunchTimeOff_chkData_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_MdiChild_AdminSetting_PowerManage_Mfp" & _
                        "WeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerLunchTimeOff_chkData_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerLunchTimeOff_chkData_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_MdiChild_AdminSetting_PowerManage_Mfp" & _
                        "WeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerLunchTimeOff_chkData_Acs_" & _
                        "ToolTip", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' "…_ctlTimeRange" plus "_lblOffTime_Acs" joins with the underscore at the start of the
        ''' second piece, so the key still matches the property name exactly.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerLunchTimeOff_ctlTimeRange_lblOffTime_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_MdiChild_AdminSetting_PowerManage_Mfp" & _
                        "WeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerLunchTimeOff_ctlTimeRange" & _
                        "_lblOffTime_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerLunchTimeOff_ctlTimeRange_lblOffTime_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_MdiChild_AdminSetting_PowerManage_Mfp" & _
                        "WeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerLunchTimeOff_ctlTimeRange" & _
                        "_lblOffTime_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' The last getter. It follows the same rules as the rest: an exact key, resourceCulture
        ''' for language, Nothing when the key is absent, and an exception only when the resources
        ''' cannot be loaded or the entry is not a string.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerLunchTimeOff_ctlTimeRange_lblOnTime_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_MdiChild_AdminSetting_PowerManage_Mfp" & _
                        "WeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerLunchTimeOff_ctlTimeRange" & _
                        "_lblOnTime_Acs", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
