' Each property here returns one localized display string, read-only and visible only inside this
' assembly. Every getter passes a fixed key and the shared resourceCulture to
' ResourceManager.GetString, so the language returned depends on that culture value when the
' property is read, not when the module was first used. The keys are grouped by the screen and
' control they label: a counter-area write panel, a wizard frame and its titles, and three option
' dialogs. Many label properties have a matching _ToolTip property whose key carries that suffix.
' Nothing is cached, so every read does a fresh lookup.
Namespace My.Resources
    Partial Friend Module Resources

        ''' <summary>
        ''' Only the string literal inside the getter decides which resource is read. The property
        ''' name is just how callers reach it, so renaming the property breaks callers, while
        ''' editing the literal silently points the property at different text.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Main_ChangeCounterArea_ChangeCounterAreaWriteStartPanel_grpUser_lblUserAfter_ToolTip() As String
            Get
                ' Both halves are constants, so VB joins them at compile time into one key.
                ' "…ChangeCounterA" & "reaWriteStartPanel…" becomes
                ' "…ChangeCounterAreaWriteStartPanel_grpUser_lblUserAfter_ToolTip". The split
                ' falls mid-word, so when editing, check the joined text rather than either half.
                ' If no resource has that key, GetString returns Nothing rather than throwing.
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Main_ChangeCounterArea_ChangeCounterA" & _
                                 "reaWriteStartPanel_grpUser_lblUserAfter_ToolTip", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' This is the "_No" text for the "after" count label; its tooltip is the next property.
        ''' The lookup is exact and, with ResourceManager's default IgnoreCase of False,
        ''' case-sensitive, so the casing of "_No" and "Count" must match the resource entry.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Main_ChangeCounterArea_ChangeCounterAreaWriteStartPanel_grpUser_lblUserAfterCount_No() As String
            Get
                ' When resourceCulture is Nothing, GetString uses the current thread's
                ' CurrentUICulture. Otherwise it uses the given culture. Either way it falls back
                ' from a specific culture to its parent and then to the neutral resources. For
                ' example, a request in "fr-CA" tries "fr-CA", then "fr", then the neutral set.
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Main_ChangeCounterArea_ChangeCounterA" & _
                                 "reaWriteStartPanel_grpUser_lblUserAfterCount_No", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' This tooltip is paired with the property above. It differs only by the "_ToolTip"
        ''' suffix, which belongs to the key itself and is not added at runtime.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Main_ChangeCounterArea_ChangeCounterAreaWriteStartPanel_grpUser_lblUserAfterCount_No_ToolTip() As String
            Get
                ' If the entry stored under this key is not a string, for example an image,
                ' GetString throws InvalidOperationException instead of returning Nothing.
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Main_ChangeCounterArea_ChangeCounterA" & _
                                 "reaWriteStartPanel_grpUser_lblUserAfterCount_No_ToolTip", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' Text for the "before" label in the same user group. Unlike the "after" label, it has
        ''' both a plain key and a _ToolTip key.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Main_ChangeCounterArea_ChangeCounterAreaWriteStartPanel_grpUser_lblUserBefore() As String
            Get
                ' If no resource set can be found even for the neutral culture, GetString throws
                ' MissingManifestResourceException. Any property read can therefore fail, not only
                ' return Nothing.
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Main_ChangeCounterArea_ChangeCounterA" & _
                                 "reaWriteStartPanel_grpUser_lblUserBefore", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' This tooltip uses the same key prefix as the label above plus "_ToolTip". Keep the two
        ''' prefixes identical if the group or label is renamed in the resources.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Main_ChangeCounterArea_ChangeCounterAreaWriteStartPanel_grpUser_lblUserBefore_ToolTip() As String
            Get
                ' Joined key: "…ChangeCounterAreaWriteStartPanel_grpUser_lblUserBefore_ToolTip".
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Main_ChangeCounterArea_ChangeCounterA" & _
                                 "reaWriteStartPanel_grpUser_lblUserBefore_ToolTip", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' "_No" variant of the before-count label. It is a separate key from lblUserBefore, so
        ''' each can be translated independently.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Main_ChangeCounterArea_ChangeCounterAreaWriteStartPanel_grpUser_lblUserBeforeCount_No() As String
            Get
                ' Each read performs a new lookup. A caller that changes resourceCulture between
                ' two reads can get two different languages from this same property.
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Main_ChangeCounterArea_ChangeCounterA" & _
                                 "reaWriteStartPanel_grpUser_lblUserBeforeCount_No", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' Tooltip for the before-count label above.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Main_ChangeCounterArea_ChangeCounterAreaWriteStartPanel_grpUser_lblUserBeforeCount_No_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Main_ChangeCounterArea_ChangeCounterA" & _
                                 "reaWriteStartPanel_grpUser_lblUserBeforeCount_No_ToolTip", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' Text for the count-range label in the user group of the write-start panel.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Main_ChangeCounterArea_ChangeCounterAreaWriteStartPanel_grpUser_lblUserCountRange_No() As String
            Get
                ' Joined key ends in "grpUser_lblUserCountRange_No". One wrong character on either
                ' side of the split gives a different key and a Nothing result.
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Main_ChangeCounterArea_ChangeCounterA" & _
                                 "reaWriteStartPanel_grpUser_lblUserCountRange_No", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' Tooltip for the count-range label above.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Main_ChangeCounterArea_ChangeCounterAreaWriteStartPanel_grpUser_lblUserCountRange_No_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Main_ChangeCounterArea_ChangeCounterA" & _
                                 "reaWriteStartPanel_grpUser_lblUserCountRange_No_ToolTip", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' The control name Label1 is part of the key. Renaming that control in the resources means
        ''' editing this literal as well.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Main_ChangeCounterArea_ChangeCounterAreaWriteStartPanel_Label1() As String
            Get
                ' The split here leaves "reaWriteStartPanel_Label1" as the second literal. The
                ' full key is "…ChangeCounterAreaWriteStartPanel_Label1".
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Main_ChangeCounterArea_ChangeCounterA" & _
                                 "reaWriteStartPanel_Label1", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' Tooltip for Label1 on the write-start panel.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Main_ChangeCounterArea_ChangeCounterAreaWriteStartPanel_Label1_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Main_ChangeCounterArea_ChangeCounterA" & _
                                 "reaWriteStartPanel_Label1_ToolTip", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' Text for the max-entry label on the write-start panel. The count value shown beside it
        ''' has its own key two properties below.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Main_ChangeCounterArea_ChangeCounterAreaWriteStartPanel_lblMaxEntry() As String
            Get
                ' Joined key: "…ChangeCounterAreaWriteStartPanel_lblMaxEntry".
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Main_ChangeCounterArea_ChangeCounterA" & _
                                 "reaWriteStartPanel_lblMaxEntry", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' Tooltip for the max-entry label above.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Main_ChangeCounterArea_ChangeCounterAreaWriteStartPanel_lblMaxEntry_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Main_ChangeCounterArea_ChangeCounterA" & _
                                 "reaWriteStartPanel_lblMaxEntry_ToolTip", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' "_No" text for the max-entry count label. Like the user count labels, it keeps label
        ''' text and count text under separate keys.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Main_ChangeCounterArea_ChangeCounterAreaWriteStartPanel_lblMaxEntryCount_No() As String
            Get
                ' Joined key ends in "lblMaxEntryCount_No". This is case-sensitive under the
                ' default lookup.
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Main_ChangeCounterArea_ChangeCounterA" & _
                                 "reaWriteStartPanel_lblMaxEntryCount_No", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' Tooltip for the max-entry count label; this is the last key in the write-start panel
        ''' group.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Main_ChangeCounterArea_ChangeCounterAreaWriteStartPanel_lblMaxEntryCount_No_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Main_ChangeCounterArea_ChangeCounterA" & _
                                 "reaWriteStartPanel_lblMaxEntryCount_No_ToolTip", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' Text for the FWizardMain form itself. The key has no control suffix and no tooltip pair.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Main_ChangeCounterArea_FWizardMain() As String
            Get
                ' This key fits in one literal, so no concatenation is needed. Splitting it is
                ' only a matter of line length and does not change the lookup.
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Main_ChangeCounterArea_FWizardMain", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' Text for the back button in the wizard footer panel. The key runs form, panel, "_No",
        ''' control, "_Acs", and every segment must match the stored entry.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Main_ChangeCounterArea_FWizardMain_pnlFooter_No_btnBack_Acs() As String
            Get
                ' The split here falls after "_pnl", so the second half starts with
                ' "Footer_No_btnBack_Acs".
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Main_ChangeCounterArea_FWizardMain_pnl" & _
                                 "Footer_No_btnBack_Acs", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' Tooltip for the footer back button.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Main_ChangeCounterArea_FWizardMain_pnlFooter_No_btnBack_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Main_ChangeCounterArea_FWizardMain_pnl" & _
                                 "Footer_No_btnBack_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' Text for the footer cancel button. Unlike back and next, its key has no "_Acs" segment,
        ''' so do not add one when copying the pattern.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Main_ChangeCounterArea_FWizardMain_pnlFooter_No_btnCancel() As String
            Get
                ' Joined key: "…FWizardMain_pnlFooter_No_btnCancel".
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Main_ChangeCounterArea_FWizardMain_pnl" & _
                                 "Footer_No_btnCancel", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' Tooltip for the footer cancel button.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Main_ChangeCounterArea_FWizardMain_pnlFooter_No_btnCancel_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Main_ChangeCounterArea_FWizardMain_pnl" & _
                                 "Footer_No_btnCancel_ToolTip", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' Text for the footer next button. It follows the same "_Acs" key shape as the back
        ''' button.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Main_ChangeCounterArea_FWizardMain_pnlFooter_No_btnNext_Acs() As String
            Get
                ' Joined key: "…FWizardMain_pnlFooter_No_btnNext_Acs".
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Main_ChangeCounterArea_FWizardMain_pnl" & _
                                 "Footer_No_btnNext_Acs", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' Tooltip for the footer next button.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Main_ChangeCounterArea_FWizardMain_pnlFooter_No_btnNext_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Main_ChangeCounterArea_FWizardMain_pnl" & _
                                 "Footer_No_btnNext_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' Text for the footer link label. The name LinkLabel1 is part of the key exactly as
        ''' written.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Main_ChangeCounterArea_FWizardMain_pnlFooter_No_LinkLabel1() As String
            Get
                ' Joined key: "…FWizardMain_pnlFooter_No_LinkLabel1".
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Main_ChangeCounterArea_FWizardMain_pnl" & _
                                 "Footer_No_LinkLabel1", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' Tooltip for the footer link label.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Main_ChangeCounterArea_FWizardMain_pnlFooter_No_LinkLabel1_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Main_ChangeCounterArea_FWizardMain_pnl" & _
                                 "Footer_No_LinkLabel1_ToolTip", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' Text for the header process label. Both the panel and the control carry "_No" in this
        ''' key.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Main_ChangeCounterArea_FWizardMain_pnlHeader_No_lblProcess_No() As String
            Get
                ' The second literal begins "Header_No_lblProcess_No". Together with "_pnl" it
                ' forms "pnlHeader_No_lblProcess_No".
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Main_ChangeCounterArea_FWizardMain_pnl" & _
                                 "Header_No_lblProcess_No", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' Tooltip for the header process label.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Main_ChangeCounterArea_FWizardMain_pnlHeader_No_lblProcess_No_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Main_ChangeCounterArea_FWizardMain_pnl" & _
                                 "Header_No_lblProcess_No_ToolTip", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' Text for the header title label. Its key has the same shape as lblProcess_No, but the
        ''' two are independent entries.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Main_ChangeCounterArea_FWizardMain_pnlHeader_No_lblTitle_No() As String
            Get
                ' Joined key: "…FWizardMain_pnlHeader_No_lblTitle_No".
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Main_ChangeCounterArea_FWizardMain_pnl" & _
                                 "Header_No_lblTitle_No", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' Tooltip for the header title label; this is the last FWizardMain key.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Main_ChangeCounterArea_FWizardMain_pnlHeader_No_lblTitle_No_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Main_ChangeCounterArea_FWizardMain_pnl" & _
                                 "Header_No_lblTitle_No_ToolTip", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' This starts the Title_ group: heading strings with no tooltip pairs.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Main_ChangeCounterArea_Title_ChangeCounterAreaWizard() As String
            Get
                ' The split falls inside "ChangeCounterAreaWizard", after "ChangeCount".
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Main_ChangeCounterArea_Title_ChangeCount" & _
                                 "erAreaWizard", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' Heading text stored under a separate key from the counter-area wizard heading above.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Main_ChangeCounterArea_Title_ChangeModeWizard() As String
            Get
                ' Joined key ends in "Title_ChangeModeWizard".
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Main_ChangeCounterArea_Title_ChangeModeW" & _
                                 "izard", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' Keep the "Chenge" spelling in both the property name and the key as written. The lookup
        ''' matches the key exactly, so a respelled key would not find this entry.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Main_ChangeCounterArea_Title_ChengeCounterValue() As String
            Get
                ' Joined key ends in "Title_ChengeCounterValue".
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Main_ChangeCounterArea_Title_ChengeCount" & _
                                 "erValue", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' A failure heading stored under Title_Failed. The key fits in one literal.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Main_ChangeCounterArea_Title_Failed() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Main_ChangeCounterArea_Title_Failed", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' Heading stored under Title_WizardComplete.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Main_ChangeCounterArea_Title_WizardComplete() As String
            Get
                ' The split leaves only "ete" as the second literal. The full key ends
                ' "Title_WizardComplete".
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Main_ChangeCounterArea_Title_WizardCompl" & _
                                 "ete", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' Heading stored under Title_WizardStart.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Main_ChangeCounterArea_Title_WizardStart() As String
            Get
                ' The second literal is the single character "t", which completes
                ' "Title_WizardStart". Deleting it would change the key to "…WizardStar" and the
                ' lookup would return Nothing.
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Main_ChangeCounterArea_Title_WizardStar" & _
                                 "t", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' Heading stored under Title_WriteComplete. It is a separate entry from
        ''' Title_WizardComplete.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Main_ChangeCounterArea_Title_WriteComplete() As String
            Get
                ' Joined key ends in "Title_WriteComplete".
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Main_ChangeCounterArea_Title_WriteComple" & _
                                 "te", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' Heading stored under Title_WriteStart, in one literal.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Main_ChangeCounterArea_Title_WriteStart() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Main_ChangeCounterArea_Title_WriteStart", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' Keep the "Writting" spelling in the key as written, because the lookup is exact.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Main_ChangeCounterArea_Title_Writting() As String
            Get
                ' This is the last Title_ key; a single literal holds the whole key.
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Main_ChangeCounterArea_Title_Writting", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' This starts the Controls_ group, beginning with the FAuthServerSelect dialog's own text.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Main_Controls_FAuthServerSelect() As String
            Get
                ' These dialog keys use the Controls_ segment in place of ChangeCounterArea_. A
                ' string moved between the groups needs a new key, not just a new property.
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Main_Controls_FAuthServerSelect", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' Text for Label1 in FAuthServerSelect. No tooltip key follows it here.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Main_Controls_FAuthServerSelect_Label1() As String
            Get
                ' This key fits in one literal; the name Label1 is part of it as written.
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Main_Controls_FAuthServerSelect_Label1", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' Description label text for the auth-server dialog.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Main_Controls_FAuthServerSelect_lblDescription() As String
            Get
                ' The split here is inside "lblDescription".
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Main_Controls_FAuthServerSelect_lblDescr" & _
                                 "iption", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' Cancel button text in the dialog's button panel. The key has no "_Acs" segment.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Main_Controls_FAuthServerSelect_pnlButtons_No_btnCancel() As String
            Get
                ' The split falls inside "pnlButtons", so the second half starts with "ns_No".
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Main_Controls_FAuthServerSelect_pnlButto" & _
                                 "ns_No_btnCancel", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' Tooltip for the auth-server cancel button.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Main_Controls_FAuthServerSelect_pnlButtons_No_btnCancel_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Main_Controls_FAuthServerSelect_pnlButto" & _
                                 "ns_No_btnCancel_ToolTip", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' OK button text in the auth-server button panel.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Main_Controls_FAuthServerSelect_pnlButtons_No_btnOK() As String
            Get
                ' Joined key: "…FAuthServerSelect_pnlButtons_No_btnOK".
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Main_Controls_FAuthServerSelect_pnlButto" & _
                                 "ns_No_btnOK", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' Tooltip for the auth-server OK button.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Main_Controls_FAuthServerSelect_pnlButtons_No_btnOK_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Main_Controls_FAuthServerSelect_pnlButto" & _
                                 "ns_No_btnOK_ToolTip", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' Help link text in the auth-server button panel.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Main_Controls_FAuthServerSelect_pnlButtons_No_lnkHelp() As String
            Get
                ' Joined key: "…FAuthServerSelect_pnlButtons_No_lnkHelp".
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Main_Controls_FAuthServerSelect_pnlButto" & _
                                 "ns_No_lnkHelp", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' Tooltip for the auth-server help link; this is the last FAuthServerSelect key.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Main_Controls_FAuthServerSelect_pnlButtons_No_lnkHelp_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Main_Controls_FAuthServerSelect_pnlButto" & _
                                 "ns_No_lnkHelp_ToolTip", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' Text for the FFaxOptionSetting dialog itself, in one literal.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Main_Controls_FFaxOptionSetting() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Main_Controls_FFaxOptionSetting", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' Heading text for the device-type group in the fax option dialog.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Main_Controls_FFaxOptionSetting_grpDeviceTypeSelect() As String
            Get
                ' The split falls inside "grpDeviceTypeSelect", after "grpDevic".
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Main_Controls_FFaxOptionSetting_grpDevic" & _
                                 "eTypeSelect", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' Text for the color device-type radio button. The "_Acs" segment is part of the key.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Main_Controls_FFaxOptionSetting_grpDeviceTypeSelect_rdoDeviceTypeColor_Acs() As String
            Get
                ' Joined key ends in "grpDeviceTypeSelect_rdoDeviceTypeColor_Acs".
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Main_Controls_FFaxOptionSetting_grpDevic" & _
                                 "eTypeSelect_rdoDeviceTypeColor_Acs", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' Tooltip for the color device-type radio button.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Main_Controls_FFaxOptionSetting_grpDeviceTypeSelect_rdoDeviceTypeColor_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Main_Controls_FFaxOptionSetting_grpDevic" & _
                                 "eTypeSelect_rdoDeviceTypeColor_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' Text for the mono device-type radio button, which sits beside the color option.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Main_Controls_FFaxOptionSetting_grpDeviceTypeSelect_rdoDeviceTypeMono_Acs() As String
            Get
                ' Joined key ends in "grpDeviceTypeSelect_rdoDeviceTypeMono_Acs".
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Main_Controls_FFaxOptionSetting_grpDevic" & _
                                 "eTypeSelect_rdoDeviceTypeMono_Acs", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' Tooltip for the mono device-type radio button.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Main_Controls_FFaxOptionSetting_grpDeviceTypeSelect_rdoDeviceTypeMono_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Main_Controls_FFaxOptionSetting_grpDevic" & _
                                 "eTypeSelect_rdoDeviceTypeMono_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' Heading text for the send-mode group in the fax option dialog.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Main_Controls_FFaxOptionSetting_grpSendModeSelect() As String
            Get
                ' The split falls inside "grpSendModeSelect", after "grpSend".
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Main_Controls_FFaxOptionSetting_grpSend" & _
                                 "ModeSelect", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' Text for the fax send-mode radio button.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Main_Controls_FFaxOptionSetting_grpSendModeSelect_rdoFax_Acs() As String
            Get
                ' Joined key ends in "grpSendModeSelect_rdoFax_Acs".
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Main_Controls_FFaxOptionSetting_grpSend" & _
                                 "ModeSelect_rdoFax_Acs", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' Tooltip for the fax send-mode radio button.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Main_Controls_FFaxOptionSetting_grpSendModeSelect_rdoFax_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Main_Controls_FFaxOptionSetting_grpSend" & _
                                 "ModeSelect_rdoFax_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' Text for the SipFax send-mode radio button. The name is used exactly as it appears in
        ''' the key.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Main_Controls_FFaxOptionSetting_grpSendModeSelect_rdoSipFax_Acs() As String
            Get
                ' Joined key ends in "grpSendModeSelect_rdoSipFax_Acs".
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Main_Controls_FFaxOptionSetting_grpSend" & _
                                 "ModeSelect_rdoSipFax_Acs", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' Tooltip for the SipFax send-mode radio button.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Main_Controls_FFaxOptionSetting_grpSendModeSelect_rdoSipFax_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Main_Controls_FFaxOptionSetting_grpSend" & _
                                 "ModeSelect_rdoSipFax_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' Description label text for the fax option dialog. It has a separate key from the
        ''' auth-server description.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Main_Controls_FFaxOptionSetting_lblDescription() As String
            Get
                ' Joined key: "…FFaxOptionSetting_lblDescription".
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Main_Controls_FFaxOptionSetting_lblDescr" & _
                                 "iption", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' Cancel button text in the fax option dialog's button panel.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Main_Controls_FFaxOptionSetting_pnlButtons_No_btnCancel() As String
            Get
                ' Joined key: "…FFaxOptionSetting_pnlButtons_No_btnCancel".
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Main_Controls_FFaxOptionSetting_pnlButto" & _
                                 "ns_No_btnCancel", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' Tooltip for the fax option cancel button.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Main_Controls_FFaxOptionSetting_pnlButtons_No_btnCancel_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Main_Controls_FFaxOptionSetting_pnlButto" & _
                                 "ns_No_btnCancel_ToolTip", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' OK button text in the fax option dialog.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Main_Controls_FFaxOptionSetting_pnlButtons_No_btnOK() As String
            Get
                ' Joined key: "…FFaxOptionSetting_pnlButtons_No_btnOK".
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Main_Controls_FFaxOptionSetting_pnlButto" & _
                                 "ns_No_btnOK", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' Tooltip for the fax option OK button.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Main_Controls_FFaxOptionSetting_pnlButtons_No_btnOK_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Main_Controls_FFaxOptionSetting_pnlButto" & _
                                 "ns_No_btnOK_ToolTip", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' Help link text in the fax option dialog.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Main_Controls_FFaxOptionSetting_pnlButtons_No_lnkHelp() As String
            Get
                ' Joined key: "…FFaxOptionSetting_pnlButtons_No_lnkHelp".
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Main_Controls_FFaxOptionSetting_pnlButto" & _
                                 "ns_No_lnkHelp", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' Tooltip for the fax option help link; this is the last FFaxOptionSetting key.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Main_Controls_FFaxOptionSetting_pnlButtons_No_lnkHelp_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Main_Controls_FFaxOptionSetting_pnlButto" & _
                                 "ns_No_lnkHelp_ToolTip", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' Text for the FFileImportOptionSetting dialog itself, in one literal.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Main_Controls_FFileImportOptionSetting() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Main_Controls_FFileImportOptionSetting", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' Heading text for the device-type group in the file-import dialog. It has the same group
        ''' name as in the fax dialog but is a different key.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Main_Controls_FFileImportOptionSetting_grpDeviceTypeSelect() As String
            Get
                ' The split falls right after "_g", so the second half begins
                ' "rpDeviceTypeSelect".
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Main_Controls_FFileImportOptionSetting_g" & _
                                 "rpDeviceTypeSelect", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' Text stored under the IPADDR key in the file-import device-type group. The name is used
        ''' as it stands.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Main_Controls_FFileImportOptionSetting_grpDeviceTypeSelect_IPADDR() As String
            Get
                ' Joined key ends in "grpDeviceTypeSelect_IPADDR".
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Main_Controls_FFileImportOptionSetting_g" & _
                                 "rpDeviceTypeSelect_IPADDR", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' Text for the color device-type radio button in the file-import dialog. This is a
        ''' separate key from the fax dialog's color option.
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Main_Controls_FFileImportOptionSetting_grpDeviceTypeSelect_rdoDeviceTypeColor_Acs() As String
            Get
                ' Joined key ends in
                ' "FFileImportOptionSetting_grpDeviceTypeSelect_rdoDeviceTypeColor_Acs". As with
                ' every getter here, a key missing from the resources gives Nothing.
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Main_Controls_FFileImportOptionSetting_g" & _
                                 "rpDeviceTypeSelect_rdoDeviceTypeColor_Acs", resourceCulture)
            End Get
        End Property

    End Module
End Namespace
