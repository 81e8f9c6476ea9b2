Namespace My.Resources

    Friend Module Resources

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_MarketArea_Europe() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_MarketArea_Europe", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_MarketArea_Japan() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_MarketArea_Japan", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_MarketArea_NorthAmerica() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_MarketArea_NorthAmerica", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Message_AuthDeviceInfo_HidIClass_IdLength() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Message_AuthDeviceInfo_HidIClass_IdLength", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Message_AuthDeviceInfo_LegicPID_PID() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Message_AuthDeviceInfo_LegicPID_PID", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Message_AuthDeviceInfo_LegicPID_STAMP() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Message_AuthDeviceInfo_LegicPID_STAMP", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Message_AuthDeviceInfo_MifarePID_BlockNumber() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Message_AuthDeviceInfo_MifarePID_BlockNumber", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Message_AuthDeviceInfo_MifarePID_EffectiveKey() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Message_AuthDeviceInfo_MifarePID_EffectiveKey", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Message_AuthDeviceInfo_MifarePID_MifareKey1() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Message_AuthDeviceInfo_MifarePID_MifareKey1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Message_AuthDeviceInfo_MifarePID_MifareKey2() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Message_AuthDeviceInfo_MifarePID_MifareKey2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Message_AuthDeviceInfo_Ssfc_AreaNumber() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Message_AuthDeviceInfo_Ssfc_AreaNumber", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Message_AuthDeviceInfo_Ssfc_BuildingNumber() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Message_AuthDeviceInfo_Ssfc_BuildingNumber", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Message_AuthDeviceInfo_Ssfc_CompanyCode() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Message_AuthDeviceInfo_Ssfc_CompanyCode", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Message_AuthDeviceInfo_Ssfc_CompanyIDCode() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Message_AuthDeviceInfo_Ssfc_CompanyIDCode", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Message_AuthDeviceInfo_Ssfc_FloorNumber() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Message_AuthDeviceInfo_Ssfc_FloorNumber", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Message_AuthDeviceInfo_Ssfc_RoomNumber() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Message_AuthDeviceInfo_Ssfc_RoomNumber", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Message_AuthDeviceInfo_Ssfc_SecurityLevel() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Message_AuthDeviceInfo_Ssfc_SecurityLevel", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Message_CannotInputMinus() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Message_CannotInputMinus", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Message_CannotWrite() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Message_CannotWrite", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Message_CannotWriteByAddressDataError() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Message_CannotWriteByAddressDataError", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Message_CannotWriteByAuthDataError() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Message_CannotWriteByAuthDataError", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Message_CannotWriteByContentDataError() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Message_CannotWriteByContentDataError", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Message_CannotWriteByGroupDataError() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Message_CannotWriteByGroupDataError", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Message_CannotWriteByIpFilterDataError() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Message_CannotWriteByIpFilterDataError", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Message_CannotWriteByPrefixDataError() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Message_CannotWriteByPrefixDataError", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Message_CannotWriteByProgramDataError() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Message_CannotWriteByProgramDataError", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Message_CannotWriteBySubjectDataError() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Message_CannotWriteBySubjectDataError", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Message_CannotWriteByTrackDataError() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Message_CannotWriteByTrackDataError", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Message_CannotWriteByUserDataError() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Message_CannotWriteByUserDataError", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Message_ChangeComMode() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Message_ChangeComMode", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Message_ChangeSendGroup() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Message_ChangeSendGroup", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Message_ComfirmChangeComMode() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Message_ComfirmChangeComMode", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Message_ComfirmChangeSendGroup() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Message_ComfirmChangeSendGroup", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Message_CompleteCreateTabTextFile() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Message_CompleteCreateTabTextFile", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Message_Counter_BySize_16K_3() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Message_Counter_BySize_16K_3", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Message_Counter_BySize_8K_3() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Message_Counter_BySize_8K_3", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Message_Counter_BySize_A3() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Message_Counter_BySize_A3", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Message_Counter_BySize_A4() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Message_Counter_BySize_A4", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Message_Counter_BySize_A5() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Message_Counter_BySize_A5", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Message_Counter_BySize_A6() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Message_Counter_BySize_A6", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Message_Counter_BySize_B4() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Message_Counter_BySize_B4", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Message_Counter_BySize_B5() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Message_Counter_BySize_B5", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Message_Counter_BySize_B6() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Message_Counter_BySize_B6", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Message_Counter_BySize_EnvB5() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Message_Counter_BySize_EnvB5", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Message_Counter_BySize_EnvC5() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Message_Counter_BySize_EnvC5", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Message_Counter_BySize_EnvCom10() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Message_Counter_BySize_EnvCom10", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Message_Counter_BySize_EnvDL() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Message_Counter_BySize_EnvDL", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Message_Counter_BySize_EnvMonarch() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Message_Counter_BySize_EnvMonarch", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Message_Counter_BySize_Fls1() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Message_Counter_BySize_Fls1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Message_Counter_BySize_Fls2() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Message_Counter_BySize_Fls2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Message_Counter_BySize_Fls3() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Message_Counter_BySize_Fls3", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Message_Counter_BySize_Fls4() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Message_Counter_BySize_Fls4", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Message_Counter_BySize_Fls5() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Message_Counter_BySize_Fls5", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Message_Counter_BySize_Fls6() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Message_Counter_BySize_Fls6", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Message_Counter_BySize_In11x17() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Message_Counter_BySize_In11x17", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Message_Counter_BySize_In12x18() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Message_Counter_BySize_In12x18", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Message_Counter_BySize_In4x6() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Message_Counter_BySize_In4x6", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Message_Counter_BySize_In5_1_2x8_1_2() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Message_Counter_BySize_In5_1_2x8_1_2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Message_Counter_BySize_In7_1_4x10_1_2() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Message_Counter_BySize_In7_1_4x10_1_2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Message_Counter_BySize_In8_1_2x11() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Message_Counter_BySize_In8_1_2x11", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Message_Counter_BySize_In8_1_2x14() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Message_Counter_BySize_In8_1_2x14", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Message_Counter_BySize_Item16K_3() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Message_Counter_BySize_Item16K_3", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Message_Counter_BySize_Item8K_3() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Message_Counter_BySize_Item8K_3", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Message_Counter_BySize_JapanesePostCard() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Message_Counter_BySize_JapanesePostCard", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Message_Counter_BySize_LongPaper() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Message_Counter_BySize_LongPaper", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Message_Counter_BySize_PostCard4x6() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Message_Counter_BySize_PostCard4x6", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Message_Counter_BySize_Unknown() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Message_Counter_BySize_Unknown", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Message_Counter_BySizeCounter() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Message_Counter_BySizeCounter", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Message_Counter_CopyCounter_BiColorLarge() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Message_Counter_CopyCounter_BiColorLarge", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Message_Counter_CopyCounter_BiColorTotal() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Message_Counter_CopyCounter_BiColorTotal", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Message_Counter_CopyCounter_BwLarge() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Message_Counter_CopyCounter_BwLarge", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Message_Counter_CopyCounter_BwTotal() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Message_Counter_CopyCounter_BwTotal", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Message_Counter_CopyCounter_FullColorLarge() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Message_Counter_CopyCounter_FullColorLarge", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Message_Counter_CopyCounter_FullColorTotal() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Message_Counter_CopyCounter_FullColorTotal", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Message_Counter_CopyCounter_MonoColorLarge() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Message_Counter_CopyCounter_MonoColorLarge", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Message_Counter_CopyCounter_MonoColorTotal() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Message_Counter_CopyCounter_MonoColorTotal", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Message_Counter_CopyCounter_Total() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Message_Counter_CopyCounter_Total", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Message_Counter_Function() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Message_Counter_Function", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Message_Counter_Function_CopyCounter() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Message_Counter_Function_CopyCounter", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Message_Counter_Function_PrintCounter() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Message_Counter_Function_PrintCounter", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Message_Counter_Function_ScanFaxCounter() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Message_Counter_Function_ScanFaxCounter", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Message_Counter_PaperType_BookPaper() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Message_Counter_PaperType_BookPaper", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Message_Counter_PaperType_CoatedPaper1() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Message_Counter_PaperType_CoatedPaper1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Message_Counter_PaperType_CoatedPaper2() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Message_Counter_PaperType_CoatedPaper2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Message_Counter_PaperType_Color() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Message_Counter_PaperType_Color", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Message_Counter_PaperType_DoNotCare() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Message_Counter_PaperType_DoNotCare", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Message_Counter_PaperType_Envelope() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Message_Counter_PaperType_Envelope", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Message_Counter_PaperType_FinePaper1() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Message_Counter_PaperType_FinePaper1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Message_Counter_PaperType_FinePaper2() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Message_Counter_PaperType_FinePaper2", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
