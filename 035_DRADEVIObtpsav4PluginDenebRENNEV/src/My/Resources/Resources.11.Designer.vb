Namespace My.Resources

    Partial Friend Module Resources

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_ColumnTitleName_Fax() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_ColumnTitleName_Fax", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_ColumnTitleName_Original() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_ColumnTitleName_Original", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_ColumnTitleName_Other() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_ColumnTitleName_Other", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_Combination_Ng() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_Combination_Ng", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_Combination_Ok() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_Combination_Ok", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_CommandProhibition_Off() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_CommandProhibition_Off", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_CommLine_1() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_CommLine_1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_CommLine_2() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_CommLine_2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_CommLine_3() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_CommLine_3", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_CommLine_4() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_CommLine_4", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_CommLine_None() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_CommLine_None", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_CommonFuncTFBCombo_BlackOnly() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_CommonFuncTFBCombo_BlackOnly", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_CommonFuncTFBCombo_False() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_CommonFuncTFBCombo_False", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_CommonFuncTFBCombo_True() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_CommonFuncTFBCombo_True", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_CompactPdfQuality_High() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_CompactPdfQuality_High", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_CompactPdfQuality_Low() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_CompactPdfQuality_Low", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_CompactPdfQuality_Standard() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_CompactPdfQuality_Standard", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_CompatibleSetting_CiajMode() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_CompatibleSetting_CiajMode", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_CompatibleSetting_NecMode() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_CompatibleSetting_NecMode", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_Complete_Write_NewAuthMode() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_Complete_Write_NewAuthMode", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_CompleteExport() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_CompleteExport", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_CompleteImport() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_CompleteImport", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_CompressJpeg_High() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_CompressJpeg_High", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_CompressJpeg_Low() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_CompressJpeg_Low", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_CompressJpeg_Standard() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_CompressJpeg_Standard", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_CompressMono_Mh() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_CompressMono_Mh", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_CompressMono_Mmr() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_CompressMono_Mmr", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_CompressMono_Mr() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_CompressMono_Mr", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_ConnectDisabled() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_ConnectDisabled", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_ConnectEnabled() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_ConnectEnabled", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_ConnectUserSelect() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_ConnectUserSelect", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_ContinuationOperation() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_ContinuationOperation", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_ControlsMessage() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_ControlsMessage", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_ctlOverLay_D_AmountAdjustLR_DispItem() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_ctlOverLay_D_AmountAdjustLR_DispItem", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_ctlOverLay_D_AmountAdjustTB_DispItem() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_ctlOverLay_D_AmountAdjustTB_DispItem", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_ctlOverLay_P_AmountAdjustLR_DispItem() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_ctlOverLay_P_AmountAdjustLR_DispItem", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_ctlOverLay_P_AmountAdjustTB_DispItem() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_ctlOverLay_P_AmountAdjustTB_DispItem", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_ctlOverLay_S_AmountAdjustLR_DispItem() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_ctlOverLay_S_AmountAdjustLR_DispItem", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_ctlOverLay_S_AmountAdjustTB_DispItem() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_ctlOverLay_S_AmountAdjustTB_DispItem", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_CustomPattern_Basic() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_CustomPattern_Basic", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_CustomPattern_Default() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_CustomPattern_Default", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_CustomPattern_Full() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_CustomPattern_Full", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_CustomPattern_Standard() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_CustomPattern_Standard", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_DataGridViewColumn_Id() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_DataGridViewColumn_Id", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_DataGridViewColumn_Kind() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_DataGridViewColumn_Kind", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_DataGridViewColumn_Name() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_DataGridViewColumn_Name", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_DataGridViewColumn_Select() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_DataGridViewColumn_Select", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_DateStampComCharacterSizePoint10() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_DateStampComCharacterSizePoint10", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_DateStampComCharacterSizePoint12() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_DateStampComCharacterSizePoint12", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_DateStampComCharacterSizePoint14() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_DateStampComCharacterSizePoint14", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_DateStampComCharacterSizePoint8() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_DateStampComCharacterSizePoint8", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_DateStampComColorBlack() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_DateStampComColorBlack", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_DateStampComColorBlue() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_DateStampComColorBlue", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_DateStampComColorCyan() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_DateStampComColorCyan", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_DateStampComColorGreen() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_DateStampComColorGreen", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_DateStampComColorMagenta() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_DateStampComColorMagenta", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_DateStampComColorRed() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_DateStampComColorRed", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_DateStampComColorYellow() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_DateStampComColorYellow", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_DateStampComDateType1() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_DateStampComDateType1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_DateStampComDateType2() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_DateStampComDateType2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_DateStampComDateType3() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_DateStampComDateType3", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_DateStampComDateType4() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_DateStampComDateType4", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_DateStampComDateType5() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_DateStampComDateType5", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_DateStampComHorizontalDirectionBottom() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_DateStampComHorizontalDirectionBottom", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_DateStampComHorizontalDirectionLeft() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_DateStampComHorizontalDirectionLeft", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_DateStampComHorizontalDirectionNone() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_DateStampComHorizontalDirectionNone", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_DateStampComHorizontalDirectionRight() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_DateStampComHorizontalDirectionRight", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_DateStampComPositionCenterBottom() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_DateStampComPositionCenterBottom", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_DateStampComPositionCenterCenter() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_DateStampComPositionCenterCenter", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_DateStampComPositionCenterTop() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_DateStampComPositionCenterTop", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_DateStampComPositionLeftBottom() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_DateStampComPositionLeftBottom", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_DateStampComPositionLeftCenter() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_DateStampComPositionLeftCenter", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_DateStampComPositionLeftTop() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_DateStampComPositionLeftTop", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_DateStampComPositionRightBottom() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_DateStampComPositionRightBottom", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_DateStampComPositionRightCenter() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_DateStampComPositionRightCenter", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_DateStampComPositionRightTop() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_DateStampComPositionRightTop", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_DateStampComTimeType1() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_DateStampComTimeType1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_DateStampComTimeType2() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_DateStampComTimeType2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_DateStampComTimeTypeOff() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_DateStampComTimeTypeOff", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_DateStampComVerticalDirectionNone() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_DateStampComVerticalDirectionNone", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_DateStampComVerticalDirectionTop() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_DateStampComVerticalDirectionTop", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_DateStampOnly1stPage_False() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_DateStampOnly1stPage_False", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_DateStampOnly1stPage_True() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_DateStampOnly1stPage_True", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_DefaultAuthType_ExtentionServer() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_DefaultAuthType_ExtentionServer", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_DeleteGenFormatInterval_Day1() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_DeleteGenFormatInterval_Day1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_DeleteGenFormatInterval_Day2() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_DeleteGenFormatInterval_Day2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_DeleteGenFormatInterval_Day3() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_DeleteGenFormatInterval_Day3", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_DeleteGenFormatInterval_Day30() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_DeleteGenFormatInterval_Day30", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_DeleteGenFormatInterval_Day7() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_DeleteGenFormatInterval_Day7", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_DeleteGenFormatInterval_Off() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_DeleteGenFormatInterval_Off", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_Demand() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_Demand", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_Density_D1() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_Density_D1", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
