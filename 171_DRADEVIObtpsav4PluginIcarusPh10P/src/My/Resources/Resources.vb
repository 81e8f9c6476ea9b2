' Exposes localized user-interface strings as read-only, Friend-visible properties of the
' Resources module, one property per string entry. Each getter passes one fixed key, plus the
' module's resourceCulture value, to ResourceManager.GetString and returns the result as it is.
' Nothing is cached, so every read does a fresh lookup, and a change to resourceCulture takes
' effect on the very next read of any property. The properties share no state beyond
' ResourceManager and resourceCulture and need no call order. A key with no entry yields Nothing
' rather than an exception, so callers must tolerate a missing string.
Namespace My.Resources

    Partial Friend Module Resources

        ''' <summary>
        ''' Each getter builds its key from two string literals joined with &amp; across a line
        ''' continuation. Both parts are constants, so the join happens at compile time and costs
        ''' nothing per read. The joined key equals the property name exactly, and every getter in
        ''' this module follows that rule.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabICAuth_lblICLoadResult1() As String
            Get
                ' Worked join: "…User_FEdi" & "t_tbFuncLimit_tabICAuth_lblICLoadResult1" gives
                ' "…User_FEdit_tbFuncLimit_tabICAuth_lblICLoadResult1". Every getter here splits
                ' the literal right after "FEdi", so an edit to either half must keep the two
                ' pieces meeting there with no character lost or doubled.
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_User_FEdi" & _
                        "t_tbFuncLimit_tabICAuth_lblICLoadResult1", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' This key is separate from the lblICLoadResult1 entry above. Each numbered result has its
        ''' own key, so adding another one means a new resource entry and a new property whose key
        ''' matches its name.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabICAuth_lblICLoadResult2() As String
            Get
                ' The whole key must match. GetString does not treat "…Result1" as a prefix of
                ' "…Result2", so a typo in the trailing digit points the getter at a different
                ' entry or at none, and then Nothing comes back.
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_User_FEdi" & _
                        "t_tbFuncLimit_tabICAuth_lblICLoadResult2", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' This key has no numeric suffix. The lblICTypeResult keys that follow only begin with the
        ''' same text and are looked up as whole, independent keys, so this entry and those never
        ''' affect one another.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabICAuth_lblICType() As String
            Get
                ' The text returned depends on resourceCulture at the moment of the read. When
                ' that value is Nothing, the standard ResourceManager lookup uses the thread's
                ' current UI culture instead.
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_User_FEdi" & _
                        "t_tbFuncLimit_tabICAuth_lblICType", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' This is the first of twelve lblICTypeResult properties, numbered 1 through 12. Each one
        ''' reads its own entry independently.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabICAuth_lblICTypeResult1() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_User_FEdi" & _
                        "t_tbFuncLimit_tabICAuth_lblICTypeResult1", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' The properties are ordered by comparing their names character by character. Result10,
        ''' Result11 and Result12 therefore come before Result2, because '1' sorts ahead of '2' and
        ''' the comparison stops there. Position in the module says nothing about the number, so go
        ''' by the suffix.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabICAuth_lblICTypeResult10() As String
            Get
                ' The full key differs from Result1's only by the trailing '0'. Dropping that
                ' character silently makes this property return Result1's text.
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_User_FEdi" & _
                        "t_tbFuncLimit_tabICAuth_lblICTypeResult10", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabICAuth_lblICTypeResult11() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_User_FEdi" & _
                        "t_tbFuncLimit_tabICAuth_lblICTypeResult11", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' Result12 is the highest suffix among these entries. After it, the character ordering
        ''' resumes with the single-digit Result2.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabICAuth_lblICTypeResult12() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_User_FEdi" & _
                        "t_tbFuncLimit_tabICAuth_lblICTypeResult12", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' The single-digit suffixes continue from here in order, Result2 through Result9,
        ''' following the character ordering that placed 10–12 above.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabICAuth_lblICTypeResult2() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_User_FEdi" & _
                        "t_tbFuncLimit_tabICAuth_lblICTypeResult2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabICAuth_lblICTypeResult3() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_User_FEdi" & _
                        "t_tbFuncLimit_tabICAuth_lblICTypeResult3", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabICAuth_lblICTypeResult4() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_User_FEdi" & _
                        "t_tbFuncLimit_tabICAuth_lblICTypeResult4", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabICAuth_lblICTypeResult5() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_User_FEdi" & _
                        "t_tbFuncLimit_tabICAuth_lblICTypeResult5", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabICAuth_lblICTypeResult6() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_User_FEdi" & _
                        "t_tbFuncLimit_tabICAuth_lblICTypeResult6", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabICAuth_lblICTypeResult7() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_User_FEdi" & _
                        "t_tbFuncLimit_tabICAuth_lblICTypeResult7", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabICAuth_lblICTypeResult8() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_User_FEdi" & _
                        "t_tbFuncLimit_tabICAuth_lblICTypeResult8", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' This is the last numbered type-result property. As with the others, no bounds check or
        ''' index mapping exists: a caller picks the entry by naming the property, not by passing a
        ''' number.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabICAuth_lblICTypeResult9() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_User_FEdi" & _
                        "t_tbFuncLimit_tabICAuth_lblICTypeResult9", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' The text entry and its _ToolTip partner directly below are two separate keys. The
        ''' tooltip key is formed by appending "_ToolTip" to this one, so the label text and the
        ''' hint can be localized, or be absent, independently of each other.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabICAuth_pnlCardType_rdoFelica_asc() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_User_FEdi" & _
                        "t_tbFuncLimit_tabICAuth_pnlCardType_rdoFelica_asc", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' If this tooltip key has no entry for the culture or any of its fallbacks, the getter
        ''' returns Nothing, not an empty string. Callers that concatenate or measure the result
        ''' must allow for that.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabICAuth_pnlCardType_rdoFelica_asc_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_User_FEdi" & _
                        "t_tbFuncLimit_tabICAuth_pnlCardType_rdoFelica_asc_ToolTip", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' This entry uses the same text-plus-tooltip pairing under the pnlCardType segment. Both
        ''' keys carry the lowercase "_asc" suffix, which is spelled differently from the "_Acs"
        ''' suffix used by other entries, so the two forms name different keys and cannot be
        ''' swapped.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabICAuth_pnlCardType_rdoTypeA_asc() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_User_FEdi" & _
                        "t_tbFuncLimit_tabICAuth_pnlCardType_rdoTypeA_asc", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabICAuth_pnlCardType_rdoTypeA_asc_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_User_FEdi" & _
                        "t_tbFuncLimit_tabICAuth_pnlCardType_rdoTypeA_asc_ToolTip", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' This key sits directly under tabICAuth and skips the pnlCardType segment that the two
        ''' radio entries above include. Path segments must be copied exactly as they appear in the
        ''' resource data.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabICAuth_rdoICInput_asc() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_User_FEdi" & _
                        "t_tbFuncLimit_tabICAuth_rdoICInput_asc", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' The tooltip key again appends "_ToolTip" after the complete "_asc" suffix, giving
        ''' "…rdoICInput_asc_ToolTip". Putting "_ToolTip" before the suffix would not match.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabICAuth_rdoICInput_asc_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_User_FEdi" & _
                        "t_tbFuncLimit_tabICAuth_rdoICInput_asc_ToolTip", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' This pair follows the same scheme as the rdoICInput pair above. The two differ only in
        ''' the control segment, so a copy-and-edit of either must change that segment in both the
        ''' property name and the second literal.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabICAuth_rdoICLoad_asc() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_User_FEdi" & _
                        "t_tbFuncLimit_tabICAuth_rdoICLoad_asc", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabICAuth_rdoICLoad_asc_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_User_FEdi" & _
                        "t_tbFuncLimit_tabICAuth_rdoICLoad_asc_ToolTip", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' This key ends at the tab segment. The longer keys under tabIcon extend its text but are
        ''' looked up on their own, so reading them never consults this entry and vice versa.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabIcon() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_User_FEdi" & _
                        "t_tbFuncLimit_tabIcon", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' The suffix here is "_AcsD", which is a different key ending from "_Acs". Its tooltip
        ''' partner appends "_ToolTip" after the whole suffix.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabIcon_btnIconSet_AcsD() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_User_FEdi" & _
                        "t_tbFuncLimit_tabIcon_btnIconSet_AcsD", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabIcon_btnIconSet_AcsD_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_User_FEdi" & _
                        "t_tbFuncLimit_tabIcon_btnIconSet_AcsD_ToolTip", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' Unlike the button entry above, this label has no _ToolTip companion among these
        ''' properties. Reading it performs exactly one lookup.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabIcon_lblIcon_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_User_FEdi" & _
                        "t_tbFuncLimit_tabIcon_lblIcon_Acs", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' This is the tab-level key for the number-limit group. The properties below nest one or
        ''' two segments deeper under ctlBoxLimit.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabNumberLimit() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_User_FEdi" & _
                        "t_tbFuncLimit_tabNumberLimit", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' The key has two control segments, ctlBoxLimit then chkEdit, before the "_Acs" suffix. A
        ''' tooltip variant follows with "_ToolTip" appended.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabNumberLimit_ctlBoxLimit_chkEdit_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_User_FEdi" & _
                        "t_tbFuncLimit_tabNumberLimit_ctlBoxLimit_chkEdit_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabNumberLimit_ctlBoxLimit_chkEdit_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_User_FEdi" & _
                        "t_tbFuncLimit_tabNumberLimit_ctlBoxLimit_chkEdit_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' The key nests ctlBox inside ctlBoxLimit. The getter uses a fixed literal rather than
        ''' assembling segments at run time, so renaming any segment in the resource data means
        ''' editing this literal by hand.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabNumberLimit_ctlBoxLimit_ctlBox_chkSetting_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_User_FEdi" & _
                        "t_tbFuncLimit_tabNumberLimit_ctlBoxLimit_ctlBox_chkSetting_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabNumberLimit_ctlBoxLimit_ctlBox_chkSetting_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_User_FEdi" & _
                        "t_tbFuncLimit_tabNumberLimit_ctlBoxLimit_ctlBox_chkSetting_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' This entry and the three properties after it share the "…ctlBoxLimit_ctlBox_" path and
        ''' differ only in the final label segment.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabNumberLimit_ctlBoxLimit_ctlBox_lblCounterValue() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_User_FEdi" & _
                        "t_tbFuncLimit_tabNumberLimit_ctlBoxLimit_ctlBox_lblCounterValue", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabNumberLimit_ctlBoxLimit_ctlBox_lblLimitValue() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_User_FEdi" & _
                        "t_tbFuncLimit_tabNumberLimit_ctlBoxLimit_ctlBox_lblLimitValue", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' Two keys end in lblMaxValue. This one sits under ctlBoxLimit_ctlBox, and the other sits
        ''' directly under ctlBoxLimit further down. They are separate entries and may hold
        ''' different text.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabNumberLimit_ctlBoxLimit_ctlBox_lblMaxValue() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_User_FEdi" & _
                        "t_tbFuncLimit_tabNumberLimit_ctlBoxLimit_ctlBox_lblMaxValue", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabNumberLimit_ctlBoxLimit_ctlBox_lblName() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_User_FEdi" & _
                        "t_tbFuncLimit_tabNumberLimit_ctlBoxLimit_ctlBox_lblName", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' This key sits directly under ctlBoxLimit, one level shallower than the ctlBox entries
        ''' above, which is why its path lacks the "_ctlBox" segment.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabNumberLimit_ctlBoxLimit_lblCurrentValue() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_User_FEdi" & _
                        "t_tbFuncLimit_tabNumberLimit_ctlBoxLimit_lblCurrentValue", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' This is the shallower of the two lblMaxValue keys. It is not interchangeable with the
        ''' ctlBox one, because the lookup matches the full path.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabNumberLimit_ctlBoxLimit_lblMaxValue() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_User_FEdi" & _
                        "t_tbFuncLimit_tabNumberLimit_ctlBoxLimit_lblMaxValue", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' This is the tab-level key for the reference group. The entries beneath it all pass
        ''' through the ctlRefer segment.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabReference() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_User_FEdi" & _
                        "t_tbFuncLimit_tabReference", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' This checkbox key and its tooltip follow the "_Acs" then "_ToolTip" suffix order used
        ''' throughout this module.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabReference_ctlRefer_chkReferGroupEnable_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_User_FEdi" & _
                        "t_tbFuncLimit_tabReference_ctlRefer_chkReferGroupEnable_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabReference_ctlRefer_chkReferGroupEnable_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_User_FEdi" & _
                        "t_tbFuncLimit_tabReference_ctlRefer_chkReferGroupEnable_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabReference_ctlRefer_chkReferLevelEnable_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_User_FEdi" & _
                        "t_tbFuncLimit_tabReference_ctlRefer_chkReferLevelEnable_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabReference_ctlRefer_chkReferLevelEnable_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_User_FEdi" & _
                        "t_tbFuncLimit_tabReference_ctlRefer_chkReferLevelEnable_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' This key has no "_Acs" suffix and no tooltip partner. It is read once per access like
        ''' every other property here.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabReference_ctlRefer_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_User_FEdi" & _
                        "t_tbFuncLimit_tabReference_ctlRefer_lblDetail", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' This label entry and the one below mirror the group/level pair of checkbox entries
        ''' above. Each is still a separate key with its own lookup.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabReference_ctlRefer_lblReferGroup_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_User_FEdi" & _
                        "t_tbFuncLimit_tabReference_ctlRefer_lblReferGroup_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabReference_ctlRefer_lblReferLevel_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_User_FEdi" & _
                        "t_tbFuncLimit_tabReference_ctlRefer_lblReferLevel_Acs", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' This is the tab-level key for the track-information group. The next entries extend it
        ''' with chkSynchronizedTrack and cmbTrackName segments.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabTrackInfo() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_User_FEdi" & _
                        "t_tbFuncLimit_tabTrackInfo", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' This plain text key, with no "_Acs" suffix, has its tooltip partner immediately after.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabTrackInfo_chkSynchronizedTrack() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_User_FEdi" & _
                        "t_tbFuncLimit_tabTrackInfo_chkSynchronizedTrack", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabTrackInfo_chkSynchronizedTrack_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_User_FEdi" & _
                        "t_tbFuncLimit_tabTrackInfo_chkSynchronizedTrack_ToolTip", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' The key passes through cmbTrackName and then chkEdit before "_Acs", giving three
        ''' segments below tabTrackInfo.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabTrackInfo_cmbTrackName_chkEdit_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_User_FEdi" & _
                        "t_tbFuncLimit_tabTrackInfo_cmbTrackName_chkEdit_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabTrackInfo_cmbTrackName_chkEdit_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_User_FEdi" & _
                        "t_tbFuncLimit_tabTrackInfo_cmbTrackName_chkEdit_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabTrackInfo_cmbTrackName_lblTitle_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_User_FEdi" & _
                        "t_tbFuncLimit_tabTrackInfo_cmbTrackName_lblTitle_Acs", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' The path leaves tbFuncLimit here. This key and all the remaining keys below sit directly
        ''' under FEdit.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_User_FEdit_txtDispUserName() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_User_FEdi" & _
                        "t_txtDispUserName", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' The remaining mail-address entries share the "…FEdit_txtMailAddress_" path and differ in
        ''' the trailing control and suffix segments.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_User_FEdit_txtMailAddress_chkEdit_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_User_FEdi" & _
                        "t_txtMailAddress_chkEdit_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_User_FEdit_txtMailAddress_chkEdit_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_User_FEdi" & _
                        "t_txtMailAddress_chkEdit_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_User_FEdit_txtMailAddress_lblTitle_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_User_FEdi" & _
                        "t_txtMailAddress_lblTitle_Acs", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' Here the tooltip is attached to the lblTitle key, so the full key reads
        ''' "…txtMailAddress_lblTitle_Acs_ToolTip".
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_User_FEdit_txtMailAddress_lblTitle_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_User_FEdi" & _
                        "t_txtMailAddress_lblTitle_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' This key goes one level deeper through txtData before lblSupplement. It does not match
        ''' the txtName supplement key below, even though both end the same way.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_User_FEdit_txtMailAddress_txtData_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_User_FEdi" & _
                        "t_txtMailAddress_txtData_lblSupplement", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_User_FEdit_txtMailAddress_txtData_lblSupplement_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_User_FEdi" & _
                        "t_txtMailAddress_txtData_lblSupplement_ToolTip", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' The lblSupplement key here sits under txtName. It is a different entry from the
        ''' txtMailAddress_txtData supplement above, and it has its own tooltip partner.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_User_FEdit_txtName_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_User_FEdi" & _
                        "t_txtName_lblSupplement", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_User_FEdit_txtName_lblSupplement_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_User_FEdi" & _
                        "t_txtName_lblSupplement_ToolTip", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' As with every getter here, the result reflects resourceCulture at the time of the read.
        ''' If that culture lacks this key, the standard lookup falls back through parent cultures
        ''' to the neutral resources and returns Nothing only when none of them has the entry.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_User_FEdit_txtPassword_chkEdit_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_User_FEdi" & _
                        "t_txtPassword_chkEdit_Acs", resourceCulture)
            End Get
        End Property

    End Module
End Namespace
