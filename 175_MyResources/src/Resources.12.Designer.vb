Namespace My.Resources

    Partial Friend Module Resources

        '''<summary>
        '''  Tìm bản địa hóa một chuỗi đối với khóa DRADEVIO.bt.psa.v4.Plugin.IT5Ph40Plugin_DeviceAuthMethod_None.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_DeviceAuthMethod_None() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_DeviceAuthMethod_None", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Tìm bản địa hóa một chuỗi đối với khóa DRADEVIO.bt.psa.v4.Plugin.IT5Ph40Plugin_DeviceType_Color.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_DeviceType_Color() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_DeviceType_Color", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Tìm bản địa hóa một chuỗi đối với khóa DRADEVIO.bt.psa.v4.Plugin.IT5Ph40Plugin_DeviceType_Monochrome.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_DeviceType_Monochrome() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_DeviceType_Monochrome", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Tìm bản địa hóa một chuỗi đối với khóa DRADEVIO.bt.psa.v4.Plugin.IT5Ph40Plugin_DialType_Pb.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_DialType_Pb() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_DialType_Pb", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Tìm bản địa hóa một chuỗi đối với khóa DRADEVIO.bt.psa.v4.Plugin.IT5Ph40Plugin_DialType_Pps10.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_DialType_Pps10() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_DialType_Pps10", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Tìm bản địa hóa một chuỗi đối với khóa DRADEVIO.bt.psa.v4.Plugin.IT5Ph40Plugin_DialType_Pps20.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_DialType_Pps20() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_DialType_Pps20", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Tìm bản địa hóa một chuỗi đối với khóa DRADEVIO.bt.psa.v4.Plugin.IT5Ph40Plugin_Direction_Bottom.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_Direction_Bottom() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_Direction_Bottom", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Tìm bản địa hóa một chuỗi đối với khóa DRADEVIO.bt.psa.v4.Plugin.IT5Ph40Plugin_Direction_Left.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_Direction_Left() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_Direction_Left", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Tìm bản địa hóa một chuỗi đối với khóa DRADEVIO.bt.psa.v4.Plugin.IT5Ph40Plugin_Direction_Right.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_Direction_Right() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_Direction_Right", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Tìm bản địa hóa một chuỗi đối với khóa DRADEVIO.bt.psa.v4.Plugin.IT5Ph40Plugin_Direction_Top.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_Direction_Top() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_Direction_Top", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Tìm bản địa hóa một chuỗi đối với khóa DRADEVIO.bt.psa.v4.Plugin.IT5Ph40Plugin_Disable.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_Disable() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_Disable", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Tìm bản địa hóa một chuỗi đối với khóa DRADEVIO.bt.psa.v4.Plugin.IT5Ph40Plugin_DisableCombination_Canbeset.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_DisableCombination_Canbeset() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_DisableCombination_Canbeset", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Tìm bản địa hóa một chuỗi đối với khóa DRADEVIO.bt.psa.v4.Plugin.IT5Ph40Plugin_DisableCombination_LongOriginandStamps.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_DisableCombination_LongOriginandStamps() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_DisableCombination_LongOriginandStamps", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Tìm bản địa hóa một chuỗi đối với khóa DRADEVIO.bt.psa.v4.Plugin.IT5Ph40Plugin_DisableCombination_Sametime.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_DisableCombination_Sametime() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_DisableCombination_Sametime", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Tìm bản địa hóa một chuỗi đối với khóa DRADEVIO.bt.psa.v4.Plugin.IT5Ph40Plugin_Disabled.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_Disabled() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_Disabled", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Tìm bản địa hóa một chuỗi đối với khóa DRADEVIO.bt.psa.v4.Plugin.IT5Ph40Plugin_DisablePassword.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_DisablePassword() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_DisablePassword", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Tìm bản địa hóa một chuỗi đối với khóa DRADEVIO.bt.psa.v4.Plugin.IT5Ph40Plugin_DisableWord.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_DisableWord() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_DisableWord", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Tìm bản địa hóa một chuỗi đối với khóa DRADEVIO.bt.psa.v4.Plugin.IT5Ph40Plugin_Disapproval.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_Disapproval() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_Disapproval", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Tìm bản địa hóa một chuỗi đối với khóa DRADEVIO.bt.psa.v4.Plugin.IT5Ph40Plugin_Disp_Counter.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_Disp_Counter() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_Disp_Counter", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Tìm bản địa hóa một chuỗi đối với khóa DRADEVIO.bt.psa.v4.Plugin.IT5Ph40Plugin_DisplayMethod_Quality.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_DisplayMethod_Quality() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_DisplayMethod_Quality", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Tìm bản địa hóa một chuỗi đối với khóa DRADEVIO.bt.psa.v4.Plugin.IT5Ph40Plugin_DisplayMethod_Speed.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_DisplayMethod_Speed() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_DisplayMethod_Speed", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Tìm bản địa hóa một chuỗi đối với khóa DRADEVIO.bt.psa.v4.Plugin.IT5Ph40Plugin_DisplayMethod_Standard.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_DisplayMethod_Standard() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_DisplayMethod_Standard", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Tìm bản địa hóa một chuỗi đối với khóa DRADEVIO.bt.psa.v4.Plugin.IT5Ph40Plugin_DonotReportOut.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_DonotReportOut() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_DonotReportOut", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Tìm bản địa hóa một chuỗi đối với khóa DRADEVIO.bt.psa.v4.Plugin.IT5Ph40Plugin_DoNotUse.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_DoNotUse() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_DoNotUse", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Tìm bản địa hóa một chuỗi đối với khóa DRADEVIO.bt.psa.v4.Plugin.IT5Ph40Plugin_DoReportOut.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_DoReportOut() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_DoReportOut", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Tìm bản địa hóa một chuỗi đối với khóa DRADEVIO.bt.psa.v4.Plugin.IT5Ph40Plugin_DoUse.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_DoUse() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_DoUse", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Tìm bản địa hóa một chuỗi đối với khóa DRADEVIO.bt.psa.v4.Plugin.IT5Ph40Plugin_Duplex_BothSide.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_Duplex_BothSide() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_Duplex_BothSide", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Tìm bản địa hóa một chuỗi đối với khóa DRADEVIO.bt.psa.v4.Plugin.IT5Ph40Plugin_Duplex_OneSide.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_Duplex_OneSide() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_Duplex_OneSide", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Tìm bản địa hóa một chuỗi đối với khóa DRADEVIO.bt.psa.v4.Plugin.IT5Ph40Plugin_DuplicatePortNumberItemOpenAPI.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_DuplicatePortNumberItemOpenAPI() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_DuplicatePortNumberItemOpenAPI", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Tìm bản địa hóa một chuỗi đối với khóa DRADEVIO.bt.psa.v4.Plugin.IT5Ph40Plugin_DuplicatePortNumberItemOpenAPISSL.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_DuplicatePortNumberItemOpenAPISSL() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_DuplicatePortNumberItemOpenAPISSL", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Tìm bản địa hóa một chuỗi đối với khóa DRADEVIO.bt.psa.v4.Plugin.IT5Ph40Plugin_DuplicatePortNumberItemOther.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_DuplicatePortNumberItemOther() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_DuplicatePortNumberItemOther", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Tìm bản địa hóa một chuỗi đối với khóa DRADEVIO.bt.psa.v4.Plugin.IT5Ph40Plugin_DuplicatePortNumberItemRowPort1.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_DuplicatePortNumberItemRowPort1() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_DuplicatePortNumberItemRowPort1", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Tìm bản địa hóa một chuỗi đối với khóa DRADEVIO.bt.psa.v4.Plugin.IT5Ph40Plugin_DuplicatePortNumberItemRowPort2.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_DuplicatePortNumberItemRowPort2() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_DuplicatePortNumberItemRowPort2", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Tìm bản địa hóa một chuỗi đối với khóa DRADEVIO.bt.psa.v4.Plugin.IT5Ph40Plugin_DuplicatePortNumberItemRowPort3.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_DuplicatePortNumberItemRowPort3() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_DuplicatePortNumberItemRowPort3", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Tìm bản địa hóa một chuỗi đối với khóa DRADEVIO.bt.psa.v4.Plugin.IT5Ph40Plugin_DuplicatePortNumberItemRowPort4.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_DuplicatePortNumberItemRowPort4() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_DuplicatePortNumberItemRowPort4", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Tìm bản địa hóa một chuỗi đối với khóa DRADEVIO.bt.psa.v4.Plugin.IT5Ph40Plugin_DuplicatePortNumberItemRowPort5.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_DuplicatePortNumberItemRowPort5() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_DuplicatePortNumberItemRowPort5", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Tìm bản địa hóa một chuỗi đối với khóa DRADEVIO.bt.psa.v4.Plugin.IT5Ph40Plugin_DuplicatePortNumberItemRowPort6.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_DuplicatePortNumberItemRowPort6() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_DuplicatePortNumberItemRowPort6", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Tìm bản địa hóa một chuỗi đối với khóa DRADEVIO.bt.psa.v4.Plugin.IT5Ph40Plugin_DuplicatePortNumberItemTcpSocket.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_DuplicatePortNumberItemTcpSocket() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_DuplicatePortNumberItemTcpSocket", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Tìm bản địa hóa một chuỗi đối với khóa DRADEVIO.bt.psa.v4.Plugin.IT5Ph40Plugin_DuplicatePortNumberItemTcpSocketAscii.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_DuplicatePortNumberItemTcpSocketAscii() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_DuplicatePortNumberItemTcpSocketAscii", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Tìm bản địa hóa một chuỗi đối với khóa DRADEVIO.bt.psa.v4.Plugin.IT5Ph40Plugin_DuplicatePortNumberItemTcpSocketSSL.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_DuplicatePortNumberItemTcpSocketSSL() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_DuplicatePortNumberItemTcpSocketSSL", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Tìm bản địa hóa một chuỗi đối với khóa DRADEVIO.bt.psa.v4.Plugin.IT5Ph40Plugin_DuplicatePortNumberOtherItem.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_DuplicatePortNumberOtherItem() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_DuplicatePortNumberOtherItem", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Tìm bản địa hóa một chuỗi đối với khóa DRADEVIO.bt.psa.v4.Plugin.IT5Ph40Plugin_DuplicateSnmpDiscoveryUserName.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_DuplicateSnmpDiscoveryUserName() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_DuplicateSnmpDiscoveryUserName", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Tìm bản địa hóa một chuỗi đối với khóa DRADEVIO.bt.psa.v4.Plugin.IT5Ph40Plugin_DuplicateSnmpReadOnlyUserName.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_DuplicateSnmpReadOnlyUserName() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_DuplicateSnmpReadOnlyUserName", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Tìm bản địa hóa một chuỗi đối với khóa DRADEVIO.bt.psa.v4.Plugin.IT5Ph40Plugin_DuplicateSnmpReadWriteUserName.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_DuplicateSnmpReadWriteUserName() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_DuplicateSnmpReadWriteUserName", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Tìm bản địa hóa một chuỗi đối với khóa DRADEVIO.bt.psa.v4.Plugin.IT5Ph40Plugin_EditMode_Add.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_EditMode_Add() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_EditMode_Add", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Tìm bản địa hóa một chuỗi đối với khóa DRADEVIO.bt.psa.v4.Plugin.IT5Ph40Plugin_EditMode_Delete.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_EditMode_Delete() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_EditMode_Delete", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Tìm bản địa hóa một chuỗi đối với khóa DRADEVIO.bt.psa.v4.Plugin.IT5Ph40Plugin_EditMode_Duplicate.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_EditMode_Duplicate() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_EditMode_Duplicate", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Tìm bản địa hóa một chuỗi đối với khóa DRADEVIO.bt.psa.v4.Plugin.IT5Ph40Plugin_EditMode_Error.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_EditMode_Error() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_EditMode_Error", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Tìm bản địa hóa một chuỗi đối với khóa DRADEVIO.bt.psa.v4.Plugin.IT5Ph40Plugin_EditMode_Registered.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_EditMode_Registered() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_EditMode_Registered", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Tìm bản địa hóa một chuỗi đối với khóa DRADEVIO.bt.psa.v4.Plugin.IT5Ph40Plugin_EditMode_Select.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_EditMode_Select() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_EditMode_Select", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Tìm bản địa hóa một chuỗi đối với khóa DRADEVIO.bt.psa.v4.Plugin.IT5Ph40Plugin_EditMode_Unregistered.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_EditMode_Unregistered() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_EditMode_Unregistered", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Tìm bản địa hóa một chuỗi đối với khóa DRADEVIO.bt.psa.v4.Plugin.IT5Ph40Plugin_EditMode_Update.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_EditMode_Update() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_EditMode_Update", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Tìm bản địa hóa một chuỗi đối với khóa DRADEVIO.bt.psa.v4.Plugin.IT5Ph40Plugin_Enable.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_Enable() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_Enable", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Tìm bản địa hóa một chuỗi đối với khóa DRADEVIO.bt.psa.v4.Plugin.IT5Ph40Plugin_EnableAddressManualInput.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_EnableAddressManualInput() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_EnableAddressManualInput", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Tìm bản địa hóa một chuỗi đối với khóa DRADEVIO.bt.psa.v4.Plugin.IT5Ph40Plugin_EnableAuthDevice.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_EnableAuthDevice() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_EnableAuthDevice", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Tìm bản địa hóa một chuỗi đối với khóa DRADEVIO.bt.psa.v4.Plugin.IT5Ph40Plugin_EnableBlackOnly.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_EnableBlackOnly() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_EnableBlackOnly", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Tìm bản địa hóa một chuỗi đối với khóa DRADEVIO.bt.psa.v4.Plugin.IT5Ph40Plugin_EnableBox.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_EnableBox() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_EnableBox", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Tìm bản địa hóa một chuỗi đối với khóa DRADEVIO.bt.psa.v4.Plugin.IT5Ph40Plugin_EnableBwPrint.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_EnableBwPrint() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_EnableBwPrint", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Tìm bản địa hóa một chuỗi đối với khóa DRADEVIO.bt.psa.v4.Plugin.IT5Ph40Plugin_EnableBwSend.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_EnableBwSend() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_EnableBwSend", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Tìm bản địa hóa một chuỗi đối với khóa DRADEVIO.bt.psa.v4.Plugin.IT5Ph40Plugin_EnableColorBlack.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_EnableColorBlack() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_EnableColorBlack", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Tìm bản địa hóa một chuỗi đối với khóa DRADEVIO.bt.psa.v4.Plugin.IT5Ph40Plugin_EnableColorPrint.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_EnableColorPrint() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_EnableColorPrint", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Tìm bản địa hóa một chuỗi đối với khóa DRADEVIO.bt.psa.v4.Plugin.IT5Ph40Plugin_EnableColorSend.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_EnableColorSend() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_EnableColorSend", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Tìm bản địa hóa một chuỗi đối với khóa DRADEVIO.bt.psa.v4.Plugin.IT5Ph40Plugin_EnableCopy.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_EnableCopy() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_EnableCopy", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Tìm bản địa hóa một chuỗi đối với khóa DRADEVIO.bt.psa.v4.Plugin.IT5Ph40Plugin_Enabled.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_Enabled() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_Enabled", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Tìm bản địa hóa một chuỗi đối với khóa DRADEVIO.bt.psa.v4.Plugin.IT5Ph40Plugin_EnableFaxSend.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_EnableFaxSend() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_EnableFaxSend", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Tìm bản địa hóa một chuỗi đối với khóa DRADEVIO.bt.psa.v4.Plugin.IT5Ph40Plugin_EnablePassword.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_EnablePassword() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_EnablePassword", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Tìm bản địa hóa một chuỗi đối với khóa DRADEVIO.bt.psa.v4.Plugin.IT5Ph40Plugin_EnablePrint.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_EnablePrint() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_EnablePrint", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Tìm bản địa hóa một chuỗi đối với khóa DRADEVIO.bt.psa.v4.Plugin.IT5Ph40Plugin_EnablePrintSend.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_EnablePrintSend() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_EnablePrintSend", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Tìm bản địa hóa một chuỗi đối với khóa DRADEVIO.bt.psa.v4.Plugin.IT5Ph40Plugin_EnableScan.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_EnableScan() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_EnableScan", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Tìm bản địa hóa một chuỗi đối với khóa DRADEVIO.bt.psa.v4.Plugin.IT5Ph40Plugin_EnableScanToUSB.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_EnableScanToUSB() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_EnableScanToUSB", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Tìm bản địa hóa một chuỗi đối với khóa DRADEVIO.bt.psa.v4.Plugin.IT5Ph40Plugin_EnableUSBtoBox.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_EnableUSBtoBox() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_EnableUSBtoBox", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Tìm bản địa hóa một chuỗi đối với khóa DRADEVIO.bt.psa.v4.Plugin.IT5Ph40Plugin_EnableWebBrowser.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_EnableWebBrowser() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_EnableWebBrowser", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Tìm bản địa hóa một chuỗi đối với khóa DRADEVIO.bt.psa.v4.Plugin.IT5Ph40Plugin_EnableWord.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_EnableWord() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_EnableWord", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Tìm bản địa hóa một chuỗi đối với khóa DRADEVIO.bt.psa.v4.Plugin.IT5Ph40Plugin_EncipherLevel_Level1.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_EncipherLevel_Level1() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_EncipherLevel_Level1", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Tìm bản địa hóa một chuỗi đối với khóa DRADEVIO.bt.psa.v4.Plugin.IT5Ph40Plugin_EncipherLevel_Level3.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_EncipherLevel_Level3() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_EncipherLevel_Level3", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Tìm bản địa hóa một chuỗi đối với khóa DRADEVIO.bt.psa.v4.Plugin.IT5Ph40Plugin_EncipherLevel_None.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_EncipherLevel_None() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_EncipherLevel_None", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Tìm bản địa hóa một chuỗi đối với khóa DRADEVIO.bt.psa.v4.Plugin.IT5Ph40Plugin_EncodeMessage.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_EncodeMessage() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_EncodeMessage", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Tìm bản địa hóa một chuỗi đối với khóa DRADEVIO.bt.psa.v4.Plugin.IT5Ph40Plugin_EncryptionAlgorithm.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_EncryptionAlgorithm() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_EncryptionAlgorithm", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Tìm bản địa hóa một chuỗi đối với khóa DRADEVIO.bt.psa.v4.Plugin.IT5Ph40Plugin_EraseBottom.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_EraseBottom() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_EraseBottom", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Tìm bản địa hóa một chuỗi đối với khóa DRADEVIO.bt.psa.v4.Plugin.IT5Ph40Plugin_EraseCenter.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_EraseCenter() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_EraseCenter", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Tìm bản địa hóa một chuỗi đối với khóa DRADEVIO.bt.psa.v4.Plugin.IT5Ph40Plugin_EraseFrame.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_EraseFrame() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_EraseFrame", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Tìm bản địa hóa một chuỗi đối với khóa DRADEVIO.bt.psa.v4.Plugin.IT5Ph40Plugin_EraseLeft.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_EraseLeft() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_EraseLeft", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Tìm bản địa hóa một chuỗi đối với khóa DRADEVIO.bt.psa.v4.Plugin.IT5Ph40Plugin_EraseRight.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_EraseRight() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_EraseRight", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Tìm bản địa hóa một chuỗi đối với khóa DRADEVIO.bt.psa.v4.Plugin.IT5Ph40Plugin_EraseTop.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_EraseTop() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_EraseTop", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Tìm bản địa hóa một chuỗi đối với khóa DRADEVIO.bt.psa.v4.Plugin.IT5Ph40Plugin_Error_ConfigFile.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_Error_ConfigFile() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_Error_ConfigFile", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Tìm bản địa hóa một chuỗi đối với khóa DRADEVIO.bt.psa.v4.Plugin.IT5Ph40Plugin_Error_DeviceConflict.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_Error_DeviceConflict() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_Error_DeviceConflict", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Tìm bản địa hóa một chuỗi đối với khóa DRADEVIO.bt.psa.v4.Plugin.IT5Ph40Plugin_Error_ErrorDataExist.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_Error_ErrorDataExist() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_Error_ErrorDataExist", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Tìm bản địa hóa một chuỗi đối với khóa DRADEVIO.bt.psa.v4.Plugin.IT5Ph40Plugin_Error_FailedExport.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_Error_FailedExport() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_Error_FailedExport", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Tìm bản địa hóa một chuỗi đối với khóa DRADEVIO.bt.psa.v4.Plugin.IT5Ph40Plugin_Error_FailedImport.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_Error_FailedImport() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_Error_FailedImport", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Tìm bản địa hóa một chuỗi đối với khóa DRADEVIO.bt.psa.v4.Plugin.IT5Ph40Plugin_Error_MissingLogFile.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_Error_MissingLogFile() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_Error_MissingLogFile", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Tìm bản địa hóa một chuỗi đối với khóa DRADEVIO.bt.psa.v4.Plugin.IT5Ph40Plugin_Error_ModelTypeColor.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_Error_ModelTypeColor() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_Error_ModelTypeColor", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Tìm bản địa hóa một chuỗi đối với khóa DRADEVIO.bt.psa.v4.Plugin.IT5Ph40Plugin_Error_NoData.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_Error_NoData() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_Error_NoData", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Tìm bản địa hóa một chuỗi đối với khóa DRADEVIO.bt.psa.v4.Plugin.IT5Ph40Plugin_Error_NoDataSaving.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_Error_NoDataSaving() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_Error_NoDataSaving", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Tìm bản địa hóa một chuỗi đối với khóa DRADEVIO.bt.psa.v4.Plugin.IT5Ph40Plugin_Error_NoneSendMode.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_Error_NoneSendMode() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_Error_NoneSendMode", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Tìm bản địa hóa một chuỗi đối với khóa DRADEVIO.bt.psa.v4.Plugin.IT5Ph40Plugin_Error_NoSelectItem.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_Error_NoSelectItem() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_Error_NoSelectItem", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Tìm bản địa hóa một chuỗi đối với khóa DRADEVIO.bt.psa.v4.Plugin.IT5Ph40Plugin_Error_NothingCopyData.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_Error_NothingCopyData() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_Error_NothingCopyData", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Tìm bản địa hóa một chuỗi đối với khóa DRADEVIO.bt.psa.v4.Plugin.IT5Ph40Plugin_Error_OptionConflict.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_Error_OptionConflict() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_Error_OptionConflict", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Tìm bản địa hóa một chuỗi đối với khóa DRADEVIO.bt.psa.v4.Plugin.IT5Ph40Plugin_Error_PasswordAgreement.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_Error_PasswordAgreement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_Error_PasswordAgreement", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
