Namespace My.Resources
    
    Partial Friend Module Resources
        
        '''<summary>
        '''  Sucht eine angepasste lokalisierte Zeichenfolge nach einem Schlüssel mit dem Namen DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FDeviceView_MenuItem_0_4_2.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FDeviceView_MenuItem_0_4_2() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FDeviceView_MenuItem_0_4_2", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine angepasste lokalisierte Zeichenfolge nach einem Schlüssel mit dem Namen DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FDeviceView_MenuItem_0_4_3.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FDeviceView_MenuItem_0_4_3() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FDeviceView_MenuItem_0_4_3", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine angepasste lokalisierte Zeichenfolge nach einem Schlüssel mit dem Namen DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FDeviceView_MenuItem_0_4_4.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FDeviceView_MenuItem_0_4_4() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FDeviceView_MenuItem_0_4_4", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine angepasste lokalisierte Zeichenfolge nach einem Schlüssel mit dem Namen DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FDeviceView_MenuItem_0_5.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FDeviceView_MenuItem_0_5() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FDeviceView_MenuItem_0_5", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine angepasste lokalisierte Zeichenfolge nach einem Schlüssel mit dem Namen DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FDeviceView_MenuItem_0_6.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FDeviceView_MenuItem_0_6() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FDeviceView_MenuItem_0_6", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine angepasste lokalisierte Zeichenfolge nach einem Schlüssel mit dem Namen DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FDeviceView_MenuItem_0_7.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FDeviceView_MenuItem_0_7() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FDeviceView_MenuItem_0_7", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine angepasste lokalisierte Zeichenfolge nach einem Schlüssel mit dem Namen DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FDeviceView_MenuItem_0_8.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FDeviceView_MenuItem_0_8() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FDeviceView_MenuItem_0_8", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine angepasste lokalisierte Zeichenfolge nach einem Schlüssel mit dem Namen DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FDeviceView_MenuItem_0_9.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FDeviceView_MenuItem_0_9() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FDeviceView_MenuItem_0_9", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine angepasste lokalisierte Zeichenfolge nach einem Schlüssel mit dem Namen DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FDeviceView_MenuItem_1.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FDeviceView_MenuItem_1() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FDeviceView_MenuItem_1", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine angepasste lokalisierte Zeichenfolge nach einem Schlüssel mit dem Namen DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FDeviceView_MenuItem_1_0.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FDeviceView_MenuItem_1_0() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FDeviceView_MenuItem_1_0", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine angepasste lokalisierte Zeichenfolge nach einem Schlüssel mit dem Namen DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FDeviceView_MenuItem_1_1.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FDeviceView_MenuItem_1_1() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FDeviceView_MenuItem_1_1", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine angepasste lokalisierte Zeichenfolge nach einem Schlüssel mit dem Namen DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FDeviceView_MenuItem_1_10.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FDeviceView_MenuItem_1_10() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FDeviceView_MenuItem_1_10", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine angepasste lokalisierte Zeichenfolge nach einem Schlüssel mit dem Namen DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FDeviceView_MenuItem_1_11.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FDeviceView_MenuItem_1_11() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FDeviceView_MenuItem_1_11", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine angepasste lokalisierte Zeichenfolge nach einem Schlüssel mit dem Namen DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FDeviceView_MenuItem_1_12.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FDeviceView_MenuItem_1_12() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FDeviceView_MenuItem_1_12", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine angepasste lokalisierte Zeichenfolge nach einem Schlüssel mit dem Namen DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FDeviceView_MenuItem_1_12_0.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FDeviceView_MenuItem_1_12_0() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FDeviceView_MenuItem_1_12_0", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine angepasste lokalisierte Zeichenfolge nach einem Schlüssel mit dem Namen DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FDeviceView_MenuItem_1_12_1.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FDeviceView_MenuItem_1_12_1() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FDeviceView_MenuItem_1_12_1", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine angepasste lokalisierte Zeichenfolge nach einem Schlüssel mit dem Namen DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FDeviceView_MenuItem_1_13.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FDeviceView_MenuItem_1_13() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FDeviceView_MenuItem_1_13", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine angepasste lokalisierte Zeichenfolge nach einem Schlüssel mit dem Namen DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FDeviceView_MenuItem_1_13_0.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FDeviceView_MenuItem_1_13_0() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FDeviceView_MenuItem_1_13_0", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine angepasste lokalisierte Zeichenfolge nach einem Schlüssel mit dem Namen DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FDeviceView_MenuItem_1_13_1.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FDeviceView_MenuItem_1_13_1() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FDeviceView_MenuItem_1_13_1", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine angepasste lokalisierte Zeichenfolge nach einem Schlüssel mit dem Namen DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FDeviceView_MenuItem_1_14.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FDeviceView_MenuItem_1_14() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FDeviceView_MenuItem_1_14", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine angepasste lokalisierte Zeichenfolge nach einem Schlüssel mit dem Namen DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FDeviceView_MenuItem_1_14_0.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FDeviceView_MenuItem_1_14_0() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FDeviceView_MenuItem_1_14_0", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine angepasste lokalisierte Zeichenfolge nach einem Schlüssel mit dem Namen DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FDeviceView_MenuItem_1_14_1.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FDeviceView_MenuItem_1_14_1() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FDeviceView_MenuItem_1_14_1", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine angepasste lokalisierte Zeichenfolge nach einem Schlüssel mit dem Namen DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FDeviceView_MenuItem_1_14_2.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FDeviceView_MenuItem_1_14_2() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FDeviceView_MenuItem_1_14_2", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine angepasste lokalisierte Zeichenfolge nach einem Schlüssel mit dem Namen DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FDeviceView_MenuItem_1_14_3.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FDeviceView_MenuItem_1_14_3() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FDeviceView_MenuItem_1_14_3", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine angepasste lokalisierte Zeichenfolge nach einem Schlüssel mit dem Namen DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FDeviceView_MenuItem_1_14_4.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FDeviceView_MenuItem_1_14_4() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FDeviceView_MenuItem_1_14_4", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine angepasste lokalisierte Zeichenfolge nach einem Schlüssel mit dem Namen DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FDeviceView_MenuItem_1_15.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FDeviceView_MenuItem_1_15() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FDeviceView_MenuItem_1_15", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine angepasste lokalisierte Zeichenfolge nach einem Schlüssel mit dem Namen DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FDeviceView_MenuItem_1_15_0.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FDeviceView_MenuItem_1_15_0() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FDeviceView_MenuItem_1_15_0", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine angepasste lokalisierte Zeichenfolge nach einem Schlüssel mit dem Namen DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FDeviceView_MenuItem_1_2.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FDeviceView_MenuItem_1_2() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FDeviceView_MenuItem_1_2", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine angepasste lokalisierte Zeichenfolge nach einem Schlüssel mit dem Namen DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FDeviceView_MenuItem_1_3.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FDeviceView_MenuItem_1_3() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FDeviceView_MenuItem_1_3", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine angepasste lokalisierte Zeichenfolge nach einem Schlüssel mit dem Namen DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FDeviceView_MenuItem_1_4.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FDeviceView_MenuItem_1_4() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FDeviceView_MenuItem_1_4", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine angepasste lokalisierte Zeichenfolge nach einem Schlüssel mit dem Namen DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FDeviceView_MenuItem_1_5.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FDeviceView_MenuItem_1_5() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FDeviceView_MenuItem_1_5", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine angepasste lokalisierte Zeichenfolge nach einem Schlüssel mit dem Namen DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FDeviceView_MenuItem_1_6.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FDeviceView_MenuItem_1_6() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FDeviceView_MenuItem_1_6", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine angepasste lokalisierte Zeichenfolge nach einem Schlüssel mit dem Namen DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FDeviceView_MenuItem_1_7.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FDeviceView_MenuItem_1_7() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FDeviceView_MenuItem_1_7", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine angepasste lokalisierte Zeichenfolge nach einem Schlüssel mit dem Namen DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FDeviceView_MenuItem_1_8.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FDeviceView_MenuItem_1_8() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FDeviceView_MenuItem_1_8", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine angepasste lokalisierte Zeichenfolge nach einem Schlüssel mit dem Namen DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FDeviceView_MenuItem_1_9.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FDeviceView_MenuItem_1_9() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FDeviceView_MenuItem_1_9", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine angepasste lokalisierte Zeichenfolge nach einem Schlüssel mit dem Namen DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FDeviceView_pnlButton_btnCancel_AcsD.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FDeviceView_pnlButton_btnCancel_AcsD() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FDeviceView_pnlButton_btnCanc" & _
                        "el_AcsD", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine angepasste lokalisierte Zeichenfolge nach einem Schlüssel mit dem Namen DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FDeviceView_pnlButton_btnCancel_AcsD_ToolTip.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FDeviceView_pnlButton_btnCancel_AcsD_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FDeviceView_pnlButton_btnCanc" & _
                        "el_AcsD_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine angepasste lokalisierte Zeichenfolge nach einem Schlüssel mit dem Namen DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FDeviceView_pnlButton_btnLoad_AcsD.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FDeviceView_pnlButton_btnLoad_AcsD() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FDeviceView_pnlButton_btnLoad_" & _
                        "AcsD", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine angepasste lokalisierte Zeichenfolge nach einem Schlüssel mit dem Namen DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FDeviceView_pnlButton_btnLoad_AcsD_ToolTip.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FDeviceView_pnlButton_btnLoad_AcsD_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FDeviceView_pnlButton_btnLoad_" & _
                        "AcsD_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine angepasste lokalisierte Zeichenfolge nach einem Schlüssel mit dem Namen DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FDeviceView_pnlButton_btnWrite_AcsD.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FDeviceView_pnlButton_btnWrite_AcsD() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FDeviceView_pnlButton_btnWrite" & _
                        "_AcsD", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine angepasste lokalisierte Zeichenfolge nach einem Schlüssel mit dem Namen DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FDeviceView_pnlButton_btnWrite_AcsD_ToolTip.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FDeviceView_pnlButton_btnWrite_AcsD_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FDeviceView_pnlButton_btnWrite" & _
                        "_AcsD_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine angepasste lokalisierte Zeichenfolge nach einem Schlüssel mit dem Namen DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FDeviceView_pnlButton_lnkHelp.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FDeviceView_pnlButton_lnkHelp() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FDeviceView_pnlButton_lnkHelp", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine angepasste lokalisierte Zeichenfolge nach einem Schlüssel mit dem Namen DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FDeviceView_pnlButton_lnkHelp_ToolTip.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FDeviceView_pnlButton_lnkHelp_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FDeviceView_pnlButton_lnkHelp_" & _
                        "ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine angepasste lokalisierte Zeichenfolge nach einem Schlüssel mit dem Namen DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FDeviceView_pnlMain_pnlLeft_lblSelectFunction_Acs.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FDeviceView_pnlMain_pnlLeft_lblSelectFunction_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FDeviceView_pnlMain_pnlLeft_lbl" & _
                        "SelectFunction_Acs", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine angepasste lokalisierte Zeichenfolge nach einem Schlüssel mit dem Namen DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FDeviceView_pnlMain_pnlLeft_lblSelectFunction_Acs_ToolTip.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FDeviceView_pnlMain_pnlLeft_lblSelectFunction_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FDeviceView_pnlMain_pnlLeft_lbl" & _
                        "SelectFunction_Acs_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine angepasste lokalisierte Zeichenfolge nach einem Schlüssel mit dem Namen DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FileIO_FInputCryptoKey.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FileIO_FInputCryptoKey() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FileIO_FInputCryptoKey", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine angepasste lokalisierte Zeichenfolge nach einem Schlüssel mit dem Namen DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FileIO_FInputCryptoKey_btnCancel.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FileIO_FInputCryptoKey_btnCancel() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FileIO_FInputCryptoKey_btnCance" & _
                        "l", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine angepasste lokalisierte Zeichenfolge nach einem Schlüssel mit dem Namen DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FileIO_FInputCryptoKey_btnCancel_ToolTip.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FileIO_FInputCryptoKey_btnCancel_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FileIO_FInputCryptoKey_btnCance" & _
                        "l_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine angepasste lokalisierte Zeichenfolge nach einem Schlüssel mit dem Namen DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FileIO_FInputCryptoKey_btnOK.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FileIO_FInputCryptoKey_btnOK() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FileIO_FInputCryptoKey_btnOK", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine angepasste lokalisierte Zeichenfolge nach einem Schlüssel mit dem Namen DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FileIO_FInputCryptoKey_btnOK_ToolTip.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FileIO_FInputCryptoKey_btnOK_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FileIO_FInputCryptoKey_btnOK_To" & _
                        "olTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine angepasste lokalisierte Zeichenfolge nach einem Schlüssel mit dem Namen DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FileIO_FInputCryptoKey_lblPassword.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FileIO_FInputCryptoKey_lblPassword() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FileIO_FInputCryptoKey_lblPassw" & _
                        "ord", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine angepasste lokalisierte Zeichenfolge nach einem Schlüssel mit dem Namen DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FileIO_FInputCryptoKey_lblPassword_Acs.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FileIO_FInputCryptoKey_lblPassword_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FileIO_FInputCryptoKey_lblPassw" & _
                        "ord_Acs", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine angepasste lokalisierte Zeichenfolge nach einem Schlüssel mit dem Namen DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FileIO_FInputCryptoKey_lblPassword_Acs_ToolTip.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FileIO_FInputCryptoKey_lblPassword_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FileIO_FInputCryptoKey_lblPassw" & _
                        "ord_Acs_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine angepasste lokalisierte Zeichenfolge nach einem Schlüssel mit dem Namen DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FileIO_FInputCryptoKey_lblPassword_ToolTip.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FileIO_FInputCryptoKey_lblPassword_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FileIO_FInputCryptoKey_lblPassw" & _
                        "ord_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine angepasste lokalisierte Zeichenfolge nach einem Schlüssel mit dem Namen DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FileIO_FInputCryptoKey_lblPasswordConfirm_Acs.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FileIO_FInputCryptoKey_lblPasswordConfirm_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FileIO_FInputCryptoKey_lblPassw" & _
                        "ordConfirm_Acs", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine angepasste lokalisierte Zeichenfolge nach einem Schlüssel mit dem Namen DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FileIO_FInputCryptoKey_lblPasswordConfirm_Acs_ToolTip.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FileIO_FInputCryptoKey_lblPasswordConfirm_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FileIO_FInputCryptoKey_lblPassw" & _
                        "ordConfirm_Acs_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine angepasste lokalisierte Zeichenfolge nach einem Schlüssel mit dem Namen DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FileIO_FInputCryptoKey_lnkHelp.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FileIO_FInputCryptoKey_lnkHelp() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FileIO_FInputCryptoKey_lnkHelp", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine angepasste lokalisierte Zeichenfolge nach einem Schlüssel mit dem Namen DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FileIO_FInputCryptoKey_lnkHelp_ToolTip.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FileIO_FInputCryptoKey_lnkHelp_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FileIO_FInputCryptoKey_lnkHelp_" & _
                        "ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine angepasste lokalisierte Zeichenfolge nach einem Schlüssel mit dem Namen DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FileIO_FInputCryptoKey_PasswordError.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FileIO_FInputCryptoKey_PasswordError() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FileIO_FInputCryptoKey_Password" & _
                        "Error", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine angepasste lokalisierte Zeichenfolge nach einem Schlüssel mit dem Namen DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FileIO_FInputCryptoKey_txtPassword_ToolTip.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FileIO_FInputCryptoKey_txtPassword_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FileIO_FInputCryptoKey_txtPassw" & _
                        "ord_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine angepasste lokalisierte Zeichenfolge nach einem Schlüssel mit dem Namen DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FileIO_FInputCryptoKey_txtPasswordConfirm_ToolTip.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FileIO_FInputCryptoKey_txtPasswordConfirm_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FileIO_FInputCryptoKey_txtPasswo" & _
                        "rdConfirm_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine angepasste lokalisierte Zeichenfolge nach einem Schlüssel mit dem Namen DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FInputCryptoKey.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FInputCryptoKey() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FInputCryptoKey", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine angepasste lokalisierte Zeichenfolge nach einem Schlüssel mit dem Namen DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FInputCryptoKey_btnCancel.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FInputCryptoKey_btnCancel() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FInputCryptoKey_btnCancel", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine angepasste lokalisierte Zeichenfolge nach einem Schlüssel mit dem Namen DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FInputCryptoKey_btnOK.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FInputCryptoKey_btnOK() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FInputCryptoKey_btnOK", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine angepasste lokalisierte Zeichenfolge nach einem Schlüssel mit dem Namen DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FInputCryptoKey_lblPassword.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FInputCryptoKey_lblPassword() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FInputCryptoKey_lblPassword", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine angepasste lokalisierte Zeichenfolge nach einem Schlüssel mit dem Namen DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FInputCryptoKey_lblPassword_Acs.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FInputCryptoKey_lblPassword_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FInputCryptoKey_lblPassword_Acs", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine angepasste lokalisierte Zeichenfolge nach einem Schlüssel mit dem Namen DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FInputCryptoKey_lnkHelp.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FInputCryptoKey_lnkHelp() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FInputCryptoKey_lnkHelp", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine angepasste lokalisierte Zeichenfolge nach einem Schlüssel mit dem Namen DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FLoadConfirm.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FLoadConfirm() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FLoadConfirm", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine angepasste lokalisierte Zeichenfolge nach einem Schlüssel mit dem Namen DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FLoadConfirm_btnCancel.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FLoadConfirm_btnCancel() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FLoadConfirm_btnCancel", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine angepasste lokalisierte Zeichenfolge nach einem Schlüssel mit dem Namen DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FLoadConfirm_btnCancel_ToolTip.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FLoadConfirm_btnCancel_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FLoadConfirm_btnCancel_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine angepasste lokalisierte Zeichenfolge nach einem Schlüssel mit dem Namen DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FLoadConfirm_btnLoad_Acs.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FLoadConfirm_btnLoad_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FLoadConfirm_btnLoad_Acs", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine angepasste lokalisierte Zeichenfolge nach einem Schlüssel mit dem Namen DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FLoadConfirm_btnLoad_Acs_ToolTip.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FLoadConfirm_btnLoad_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FLoadConfirm_btnLoad_Acs_ToolTi" & _
                        "p", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine angepasste lokalisierte Zeichenfolge nach einem Schlüssel mit dem Namen DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FLoadConfirm_lblGroup.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FLoadConfirm_lblGroup() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FLoadConfirm_lblGroup", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine angepasste lokalisierte Zeichenfolge nach einem Schlüssel mit dem Namen DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FLoadConfirm_lblGroup_ToolTip.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FLoadConfirm_lblGroup_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FLoadConfirm_lblGroup_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine angepasste lokalisierte Zeichenfolge nach einem Schlüssel mit dem Namen DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FLoadConfirm_lblGroupLabel.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FLoadConfirm_lblGroupLabel() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FLoadConfirm_lblGroupLabel", _
                        resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine angepasste lokalisierte Zeichenfolge nach einem Schlüssel mit dem Namen DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FLoadConfirm_lblGroupLabel_ToolTip.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FLoadConfirm_lblGroupLabel_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FLoadConfirm_lblGroupLabel_Tool" & _
                        "Tip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine angepasste lokalisierte Zeichenfolge nach einem Schlüssel mit dem Namen DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FLoadConfirm_lblMfpAddress.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FLoadConfirm_lblMfpAddress() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FLoadConfirm_lblMfpAddress", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine angepasste lokalisierte Zeichenfolge nach einem Schlüssel mit dem Namen DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FLoadConfirm_lblMfpAddress_ToolTip.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FLoadConfirm_lblMfpAddress_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Main_FLoadConfirm_lblMfpAddress_Tool" & _
                        "Tip", resourceCulture)
            End Get
        End Property
    End Module

End Namespace
