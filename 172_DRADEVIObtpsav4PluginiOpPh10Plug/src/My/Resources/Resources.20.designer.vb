Option Strict On
Option Explicit On

Namespace My.Resources

    Partial Friend Module Resources

        '''<summary>
        '''  Looks up a localized string similar to Specifiy the icon display position by a group unit..
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblIconGroup_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AddressSetting_MfpAddress"& _ 
                        "Info_grpMain_lblIconGroup_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Icon.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblIconProgram() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AddressSetting_MfpAddress"& _ 
                        "Info_grpMain_lblIconProgram", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Specifiy a maximum number of icons displayed in-line of the management screen..
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblIconProgram_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AddressSetting_MfpAddress"& _ 
                        "Info_grpMain_lblIconProgram_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Maximum Number of Abbreviated Numbers:.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblMaxAbbr() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AddressSetting_MfpAddress"& _ 
                        "Info_grpMain_lblMaxAbbr", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Specifiy the maximum number of addresses to be handled (total of individual programs and group number)..
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblMaxAbbr_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AddressSetting_MfpAddress"& _ 
                        "Info_grpMain_lblMaxAbbr_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Maximum Number of Groups:.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblMaxGroup() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AddressSetting_MfpAddress"& _ 
                        "Info_grpMain_lblMaxGroup", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Specifiy the maximum number of group programs to be handled..
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblMaxGroup_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AddressSetting_MfpAddress"& _ 
                        "Info_grpMain_lblMaxGroup_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Maximum Number of Programs:.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblMaxProgram() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AddressSetting_MfpAddress"& _ 
                        "Info_grpMain_lblMaxProgram", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Specifiy the maximum number of programs to be handled independently..
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblMaxProgram_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AddressSetting_MfpAddress"& _ 
                        "Info_grpMain_lblMaxProgram_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Station for Separation Sheet:.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblSepAbbr() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AddressSetting_MfpAddress"& _ 
                        "Info_grpMain_lblSepAbbr", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Specifiy an application and/or a station to be used..
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblSepAbbr_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AddressSetting_MfpAddress"& _ 
                        "Info_grpMain_lblSepAbbr_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblSepGroup() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AddressSetting_MfpAddress"& _ 
                        "Info_grpMain_lblSepGroup", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Specifiy an application and/or a job box number..
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblSepGroup_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AddressSetting_MfpAddress"& _ 
                        "Info_grpMain_lblSepGroup_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Position:.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblSepProgram() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AddressSetting_MfpAddress"& _ 
                        "Info_grpMain_lblSepProgram", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Induces separation sheet application or a job box number..
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblSepProgram_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AddressSetting_MfpAddress"& _ 
                        "Info_grpMain_lblSepProgram_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Title:.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblTitleAbbr() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AddressSetting_MfpAddress"& _ 
                        "Info_grpMain_lblTitleAbbr", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Change the title of application with an abbreviated number or the folder with a group number..
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblTitleAbbr_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AddressSetting_MfpAddress"& _ 
                        "Info_grpMain_lblTitleAbbr_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblTitleGroup() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AddressSetting_MfpAddress"& _ 
                        "Info_grpMain_lblTitleGroup", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Change the title of folder containing individual programs or group programs..
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblTitleGroup_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AddressSetting_MfpAddress"& _ 
                        "Info_grpMain_lblTitleGroup_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblTitleProgram() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AddressSetting_MfpAddress"& _ 
                        "Info_grpMain_lblTitleProgram", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Change the title of application to debut on standalone mode..
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblTitleProgram_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AddressSetting_MfpAddress"& _ 
                        "Info_grpMain_lblTitleProgram_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Station for Unit Telephone Number Entry:.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblUnitEntryAbbr() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AddressSetting_MfpAddress"& _ 
                        "Info_grpMain_lblUnitEntryAbbr", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Specifiy an application and/or a job box number..
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblUnitEntryAbbr_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AddressSetting_MfpAddress"& _ 
                        "Info_grpMain_lblUnitEntryAbbr_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblUnitEntryGroup() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AddressSetting_MfpAddress"& _ 
                        "Info_grpMain_lblUnitEntryGroup", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Specifiy an application and/or a job box number..
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblUnitEntryGroup_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AddressSetting_MfpAddress"& _ 
                        "Info_grpMain_lblUnitEntryGroup_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Position:.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblUnitEntryProgram() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AddressSetting_MfpAddress"& _ 
                        "Info_grpMain_lblUnitEntryProgram", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Specifig a maximum number of exchange blocks for inserting an addressing unit pause trigger (&apos;p&apos; character) in case &apos;Y&apos; is specified for &apos;Telephone Number for External Transfer&apos; in a programmed program..
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblUnitEntryProgram_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AddressSetting_MfpAddress"& _ 
                        "Info_grpMain_lblUnitEntryProgram_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Count Error Display:.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblUnitErrorAbbr() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AddressSetting_MfpAddress"& _ 
                        "Info_grpMain_lblUnitErrorAbbr", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Set an application number or a job box number or a position number for the address count error display..
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblUnitErrorAbbr_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AddressSetting_MfpAddress"& _ 
                        "Info_grpMain_lblUnitErrorAbbr_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblUnitErrorGroup() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AddressSetting_MfpAddress"& _ 
                        "Info_grpMain_lblUnitErrorGroup", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Set an application number or a job box number or a position number for the error display..
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblUnitErrorGroup_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AddressSetting_MfpAddress"& _ 
                        "Info_grpMain_lblUnitErrorGroup_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Position:.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblUnitErrorProgram() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AddressSetting_MfpAddress"& _ 
                        "Info_grpMain_lblUnitErrorProgram", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Set an application number or a job box number or a position number for the address count error display..
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblUnitErrorProgram_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AddressSetting_MfpAddress"& _ 
                        "Info_grpMain_lblUnitErrorProgram_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Maximum Number of Exchange Blocks:.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblUnitMaxAbbr() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AddressSetting_MfpAddress"& _ 
                        "Info_grpMain_lblUnitMaxAbbr", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Set the maximum number of exchange blocks for indicating the pause (&apos;p&apos; character) when in case &apos;Y&apos; is specified for &apos;External Send Number&apos; in a programmed program..
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblUnitMaxAbbr_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AddressSetting_MfpAddress"& _ 
                        "Info_grpMain_lblUnitMaxAbbr_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Maximum number of exchange BLKs: address storage destination device.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblUnitMaxGroup() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AddressSetting_MfpAddress"& _ 
                        "Info_grpMain_lblUnitMaxGroup", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Set the maximum number of exchange block addresses for setting a programable program on the stored-to device. (When setting a group program set destination to &quot;Machine&apos;s hard drive&quot; in &quot;storage&quot;.).
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblUnitMaxGroup_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AddressSetting_MfpAddress"& _ 
                        "Info_grpMain_lblUnitMaxGroup_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Maximum Number of Exchange BLKs:.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblUnitMaxProgram() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AddressSetting_MfpAddress"& _ 
                        "Info_grpMain_lblUnitMaxProgram", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Maximum number of exchange blocks indicating the pause (&apos;p&apos; character) when in case &apos;Y&apos; is specified for Adding a Pause.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblUnitMaxProgram_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AddressSetting_MfpAddress"& _ 
                        "Info_grpMain_lblUnitMaxProgram_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Copy.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AddressSetting_MfpGroupSetting_MenuItem_0() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AddressSetting_MfpGroupSe"& _ 
                        "tting_MenuItem_0", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Delete.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AddressSetting_MfpGroupSetting_MenuItem_1() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AddressSetting_MfpGroupSe"& _ 
                        "tting_MenuItem_1", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Edit.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AddressSetting_MfpGroupSetting_MenuItem_2() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AddressSetting_MfpGroupSe"& _ 
                        "tting_MenuItem_2", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Find.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AddressSetting_MfpGroupSetting_MenuItem_3() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AddressSetting_MfpGroupSe"& _ 
                        "tting_MenuItem_3", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Paste.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AddressSetting_MfpGroupSetting_MenuItem_4() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AddressSetting_MfpGroupSe"& _ 
                        "tting_MenuItem_4", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Copy.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AddressSetting_MfpGroupSetting_MenuItem_5() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AddressSetting_MfpGroupSe"& _ 
                        "tting_MenuItem_5", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Delete.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AddressSetting_MfpGroupSetting_MenuItem_6() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AddressSetting_MfpGroupSe"& _ 
                        "tting_MenuItem_6", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Copy.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AddressSetting_MfpGroupSetting_pnlButton_btnCopy_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AddressSetting_MfpGroupSe"& _ 
                        "tting_pnlButton_btnCopy_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Copies selected items.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AddressSetting_MfpGroupSetting_pnlButton_btnCopy_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AddressSetting_MfpGroupSe"& _ 
                        "tting_pnlButton_btnCopy_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Delete.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AddressSetting_MfpGroupSetting_pnlButton_btnDelete_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AddressSetting_MfpGroupSe"& _ 
                        "tting_pnlButton_btnDelete_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Deletes selected items.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AddressSetting_MfpGroupSetting_pnlButton_btnDelete_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AddressSetting_MfpGroupSe"& _ 
                        "tting_pnlButton_btnDelete_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Edit.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AddressSetting_MfpGroupSetting_pnlButton_btnEdit_AcsD() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AddressSetting_MfpGroupSe"& _ 
                        "tting_pnlButton_btnEdit_AcsD", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Edits selected item.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AddressSetting_MfpGroupSetting_pnlButton_btnEdit_AcsD_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AddressSetting_MfpGroupSe"& _ 
                        "tting_pnlButton_btnEdit_AcsD_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Find.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AddressSetting_MfpGroupSetting_pnlButton_btnFind_AcsD() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AddressSetting_MfpGroupSe"& _ 
                        "tting_pnlButton_btnFind_AcsD", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Opens search window and finds the specified item.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AddressSetting_MfpGroupSetting_pnlButton_btnFind_AcsD_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AddressSetting_MfpGroupSe"& _ 
                        "tting_pnlButton_btnFind_AcsD_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Paste.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AddressSetting_MfpGroupSetting_pnlButton_btnPaste_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AddressSetting_MfpGroupSe"& _ 
                        "tting_pnlButton_btnPaste_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Pastes copied items.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AddressSetting_MfpGroupSetting_pnlButton_btnPaste_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AddressSetting_MfpGroupSe"& _ 
                        "tting_pnlButton_btnPaste_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Group program name.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AddressSetting_MfpGroupSetting_pnlTitle_Label3() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AddressSetting_MfpGroupSe"& _ 
                        "tting_pnlTitle_Label3", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Group program name.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AddressSetting_MfpGroupSetting_pnlTitle_Label3_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AddressSetting_MfpGroupSe"& _ 
                        "tting_pnlTitle_Label3_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Number of items:.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AddressSetting_MfpGroupSetting_pnlTitle_lblGroupItemCount() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AddressSetting_MfpGroupSe"& _ 
                        "tting_pnlTitle_lblGroupItemCount", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Number of items of a message on the group program.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AddressSetting_MfpGroupSetting_pnlTitle_lblGroupItemCount_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AddressSetting_MfpGroupSe"& _ 
                        "tting_pnlTitle_lblGroupItemCount_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Copy.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AddressSetting_MfpPrefixSuffixSetting_MenuItem_0() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AddressSetting_MfpPrefixS"& _ 
                        "uffixSetting_MenuItem_0", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Delete.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AddressSetting_MfpPrefixSuffixSetting_MenuItem_1() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AddressSetting_MfpPrefixS"& _ 
                        "uffixSetting_MenuItem_1", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Edit.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AddressSetting_MfpPrefixSuffixSetting_MenuItem_2() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AddressSetting_MfpPrefixS"& _ 
                        "uffixSetting_MenuItem_2", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AddressSetting_MfpPrefixSuffixSetting_pnlMiddle_chkApply_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AddressSetting_MfpPrefixS"& _ 
                        "uffixSetting_pnlMiddle_chkApply_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Adds the shortcut key to the program.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AddressSetting_MfpPrefixSuffixSetting_pnlMiddle_chkApply_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AddressSetting_MfpPrefixS"& _ 
                        "uffixSetting_pnlMiddle_chkApply_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Delete.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AddressSetting_MfpPrefixSuffixSetting_pnlRight_btnDelete_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AddressSetting_MfpPrefixS"& _ 
                        "uffixSetting_pnlRight_btnDelete_Acs", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
