Imports System.Windows.Forms
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.GUI.Main
Imports DRADEVIO.bt.psa.v4.DataObjectV613
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Utility
Imports UserAuth = DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth
Imports AuthParameter = DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.Parameter
Imports AdminPermanent = DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent
Imports BoxData = DRADEVIO.bt.psa.v4.DataObjectV613.Device.Box


Namespace GUI
    Partial Public Class CParameterInfo

#Region "Member Variable(s)"

#End Region


#Region "Tree item index of every node on Parameter"

#End Region

#Region "Member Variables UI"

#End Region

#Region "Error Check Variables"


#End Region

#Region "Method(s)"

        ''' <summary>
        ''' Find the node array index corresponding to the tree node type
        ''' </summary>
        ''' <param name="enmFunctionTreeNodeType">specified tree node type</param>
        ''' <returns>
        ''' Index of node array. If not found, return -1
        ''' </returns>
        ''' <remarks></remarks>
        Private Function NodeToIndex(ByVal enmFunctionTreeNodeType As CIT5Ph42PluginTypes.FunctionTreeNodeType) As Integer
            ' -1 is also returned when FunctionValueArray is empty. UBound then gives -1 and the
            ' loop body never runs. If FunctionValueArray is Nothing, UBound throws instead of
            ' returning -1.
            Dim xReturnedValue As Integer = -1
            Dim xIndex As Integer

            'find the index in tree node array corresponding to the tree node
            For xIndex = 0 To UBound(FunctionValueArray)
                ' The first matching index wins. A node type listed twice is only ever found at
                ' its lower index.
                If FunctionValueArray(xIndex) = enmFunctionTreeNodeType Then
                    'if having specified tree node, get accordant index
                    xReturnedValue = xIndex

                    'exit when finding
                    Exit For
                End If
            Next xIndex

            Return xReturnedValue     'return index
        End Function

        ''' <summary>
        ''' Update State of AuthTree
        ''' </summary>
        ''' <param name="objDevice">device data</param>
        ''' <remarks></remarks>
        Private Sub UpdateAuthTree(ByVal objDevice As CDevice)
            ' Any exception ends the update at the failing step and is discarded. Nodes after that
            ' step keep their earlier text and flags. A flag array shorter than 116 entries would
            ' fail this way.
            Try
                ' All child checks must run before the roll-ups below, because the roll-ups read
                ' only the flags set here. Flags are never cleared in this class, so a True from
                ' an earlier call still counts here.
                With objDevice
                    '1.Au_1 Authentication Information
                    CheckAuthSettingUpdate(.DeviceData.Authentication.AuthSetting, False)
                    '3.Au_3 Structure.UserCardData.TrackData(1-9)
                    CheckTrackUpdate(.DeviceData.Authentication.TrackCollection)
                    '4.Au_4 User(1-9)
                    CheckUserUpdate(.DeviceData.Authentication.UserCollection, False)
                    'Au_8 Authentication Server(External Server) settings
                    CheckExtensionServerUpdate(.DeviceData.Authentication.AuthSetting)
                    'Au_14 Command Execution
                    CheckJobExecutionUpdate(.DeviceData.Authentication.AuthSetting)
                    'Au_11 LDAP/IC card information setting
                    CheckCardInformationWriteSetting(.DeviceData.Authentication.AuthSetting)

                    'Au_12 Server Group Information
                    CheckServerGroupInfo(.DeviceData.Authentication.AuthSetting)
                    'Au_13 ICC Server Group Information List
                    CheckICCServerGroupInfoList(.DeviceData.Authentication.AuthSetting)
                    'Au_14 ICC Server Group Server Information List
                    CheckICCServerGroupServerInfoList(.DeviceData.Authentication.AuthSetting)
                    'Au_20 Simple Server Group Information List
                    CheckSimpleServerGroupInfoList(.DeviceData.Authentication.AuthSetting)
                    'Au_21 Simple Server Group Server Information List
                    CheckSimpleServerGroupServerInfoList(.DeviceData.Authentication.AuthSetting)

                    'Au_18 Strengthen Authentication Setting
                    CheckStrengthenAuthUpdate(.DeviceData.Authentication.AuthSetting)

                    'Au_20 Server setting
                    CheckAuthServerSettingUpdate(.DeviceData.Authentication.AuthSetting.ServerGroupSetting)
                    ' This call is the only place in UpdateAuthTree that sets the
                    ' TreeItem_AuthModeServerSetting flags. The roll-up for that node further down
                    ' only writes its text, and IsAuthSettingError and IsServerSettingError read
                    ' the flag set here.
                    CheckAuthServerDetailSettingUpdate(.DeviceData.Authentication.AuthSetting)

                    'PR_18 Administrator Prohibition Setting
                    CheckProhibitionSettingUpdate(.DeviceData.DeviceAdminSetting.PermanentSetting.OperationLevel)

                    'Au_5 Custom Box Information-------------------------------------------------------------------                    
                    'BoxProperty30.Box information update.
                    CheckBoxInfoUpdate(.DeviceData.DeviceBox.UserBoxList)
                    '-----------------------------------------------------------------------------------------------

                    'Au_15 Server Setting 1(LDAP, PrintEasyAuth)-----------------------------------------------------------    

                    'BoxProperty31.User Definitions Update
                    If Not myFDeviceView Is Nothing AndAlso myFDeviceView.ExistsAuthLdapSetingNode Then
                        'Ldap sever setting update
                        CheckAuthLdapServerSettingUpdate(.DeviceData.Authentication.AuthSetting.AuthDataSearch)
                    End If

                    'PrintEasyAuth(Print Job certification(Non-IC Card User Authentication via Printer via Printer Driver))-----------------------
                    If Not myFDeviceView Is Nothing AndAlso myFDeviceView.ExsitPrintEasySettingNode Then
                        ' When the view has no such node, this check is skipped and the
                        ' TreeItem_PrintEasyAuthentication flags are not set by this call. The
                        ' same holds for the LDAP check above.
                        CheckPrintEasyAuthenticationUpdate(.DeviceData.Authentication.AuthSetting.PrintEasyAuthentication)
                    End If

                    'Au_19 External Server 1 - 3
                    CheckAuthExServerSettingUpdateDetail(.DeviceData.Authentication.AuthSetting)
                    ' The flags for TreeItem_TempAttestation_Setting and
                    ' TreeItem_ExtensionServer_Down are set here. None of the roll-ups in this
                    ' class read them, so they change only their own node text.
                    CheckAuthExServerSettingUpdateDownLimit(.DeviceData.Authentication.AuthSetting)

                End With

                '******************************************************************************************************************
                'set noted as with node
                If IsExtensionServerSettingError() Then
                    SetNodeText(NodeType.OnError, CParameterInfo.TreeItem_ExtensionServer_Setting)
                    myIsErrorNode(TreeItem_ExtensionServer_Setting) = True
                ElseIf IsExtensionServerSettingEdited() Then
                    SetNodeText(NodeType.Edited, CParameterInfo.TreeItem_ExtensionServer_Setting)
                    myIsEditedNode(TreeItem_ExtensionServer_Setting) = True
                Else
                    SetNodeText(NodeType.Normal, CParameterInfo.TreeItem_ExtensionServer_Setting)
                End If

                'set noted as LDAP,IC server
                If IsLdapIcServerError() Then
                    SetNodeText(NodeType.OnError, CParameterInfo.TreeItem_AuthLdapServerSetting)
                    myIsErrorNode(TreeItem_AuthLdapServerSetting) = True
                ElseIf IsLdapIcServerEdited() Then
                    SetNodeText(NodeType.Edited, CParameterInfo.TreeItem_AuthLdapServerSetting)
                    myIsEditedNode(TreeItem_AuthLdapServerSetting) = True
                Else
                    SetNodeText(NodeType.Normal, CParameterInfo.TreeItem_AuthLdapServerSetting)
                End If

                'Au_20 Server setting
                If IsServerSettingError() Then
                    SetNodeText(NodeType.OnError, CParameterInfo.TreeItem_AuthModeServerSetting)
                ElseIf IsServerSettingEdited() Then
                    SetNodeText(NodeType.Edited, CParameterInfo.TreeItem_AuthModeServerSetting)
                Else
                    SetNodeText(NodeType.Normal, CParameterInfo.TreeItem_AuthModeServerSetting)
                End If

                'set noted as with node
                If IsAuthSettingError() Then
                    SetNodeText(NodeType.OnError, 4)
                ElseIf IsAuthSettingEdited() Then
                    SetNodeText(NodeType.Edited, 4)
                Else
                    SetNodeText(NodeType.Normal, 4)
                End If

                'set noted as with node
                'Au_5 Custom Box Information
                If IsBoxInfoError() Then
                    SetNodeText(NodeType.OnError, TreeItem_BoxInfo)
                ElseIf IsBoxInfoEdited() Then
                    SetNodeText(NodeType.Edited, TreeItem_BoxInfo)
                Else
                    SetNodeText(NodeType.Normal, TreeItem_BoxInfo)
                End If

            Catch ex As Exception

            End Try
        End Sub

        ''' <summary>
        ''' Update State of AuthTree(VLAN)
        ''' </summary>
        ''' <param name="objDevice">device data</param>
        ''' <remarks></remarks>
        Private Sub UpdateAuthTreeVLAN(ByVal objDevice As CDevice)
            Try
                ' With bIsVLAN set to True, these checks write the flags at
                ' TreeItem_AuthInformationVLAN and TreeItem_UserSettingVLAN instead of 4 and 6.
                With objDevice
                    'Au_36 Authentication Information(VLAN)
                    CheckAuthSettingUpdate(.DeviceDataVLAN.Authentication.AuthSetting, True)
                    'Au_37 User(1-9)(VLAN)
                    CheckUserUpdate(.DeviceDataVLAN.Authentication.UserCollection, True)
                End With

                'Au_36 Authentication Information(VLAN)
                If IsAuthSettingVLANError() Then
                    SetNodeText(NodeType.OnError, CParameterInfo.TreeItem_AuthInformationVLAN)
                ElseIf IsAuthSettingVLANEdited() Then
                    SetNodeText(NodeType.Edited, CParameterInfo.TreeItem_AuthInformationVLAN)
                Else
                    SetNodeText(NodeType.Normal, CParameterInfo.TreeItem_AuthInformationVLAN)
                End If

            Catch ex As Exception

            End Try
        End Sub


        ''' <summary>
        ''' Update State of AddressTree(VLAN)
        ''' </summary>
        ''' <param name="objDevice">device data</param>
        ''' <remarks></remarks>
        Private Sub UpdateAddressTreeVLAN(ByVal objDevice As CDevice)
            Try
                With objDevice
                    'Ad_1 Destination List(VLAN)
                    CheckAbbrUpdate(.DeviceDataVLAN.Address.AbbrCollection, True)
                    'Ad_2 Group abbreviation(VLAN)
                    CheckGroupAbbrUpdate(.DeviceDataVLAN.Address.GroupAbbrCollection, True)
                    'Ad_6 Programme button(VLAN)
                    CheckProgramKeyUpdate(.DeviceDataVLAN.Address.ProgramKeyCollection, True)
                End With

                'Ad_1 Destination List(VLAN)
                If IsAddressSettingVLANError() Then
                    SetNodeText(NodeType.OnError, CParameterInfo.TreeItem_AddressInfoVLAN)
                ElseIf IsAddressSettingVLANEdited() Then
                    SetNodeText(NodeType.Edited, CParameterInfo.TreeItem_AddressInfoVLAN)
                Else
                    SetNodeText(NodeType.Normal, CParameterInfo.TreeItem_AddressInfoVLAN)
                End If

            Catch ex As Exception

            End Try
        End Sub

        ''' <summary>
        ''' Returns authentication setting error 
        ''' if one of the items is error, return true
        ''' </summary>
        ''' <returns>true or false</returns>
        ''' <remarks></remarks>
        Private Function IsAuthSettingError() As Boolean
            ' This list covers every index in IsServerSettingError plus 4, 5, 6,
            ' TreeItem_ProhibitionSetting and TreeItem_ExtensionServer_Setting.
            ' TreeItem_LdapICAlternateExternalServer and TreeItem_JobExecution reach it only
            ' through the parent flags set by the roll-ups in UpdateAuthTree. Keep this list in
            ' step with IsAuthSettingEdited so error and edited cover the same nodes.
            Return myIsErrorNode(4) OrElse
            myIsErrorNode(TreeItem_AuthModeServer) OrElse
            myIsErrorNode(TreeItem_AuthModeServerSetting) OrElse
            myIsErrorNode(5) OrElse
                myIsErrorNode(6) OrElse
            myIsErrorNode(TreeItem_AuthLdapServerSetting) OrElse
        myIsErrorNode(TreeItem_PrintEasyAuthentication) OrElse
        myIsErrorNode(TreeItem_ProhibitionSetting) OrElse
        myIsErrorNode(TreeItem_ExtensionServer_Setting) OrElse
        myIsErrorNode(TreeItem_AlternateExternalServer) OrElse
        myIsErrorNode(TreeItem_StrengthenAuthSetting) OrElse
        myIsErrorNode(TreeItem_AuthLdapCardInformationWriteSetting) OrElse
        myIsErrorNode(TreeItem_ICCServerGroupInfoList) OrElse
        myIsErrorNode(TreeItem_ICCServerGroupServerInfoList) OrElse
        myIsErrorNode(TreeItem_ServerGroupInfo) OrElse
        myIsErrorNode(TreeItem_SimpleServerGroupInfoList) OrElse
        myIsErrorNode(TreeItem_SimpleServerGroupServerInfoList)
        End Function

        ''' <summary>
        ''' Returns authentication setting edited 
        ''' if one of the items is edited, return true
        ''' </summary>
        ''' <returns>true or false</returns>
        ''' <remarks></remarks>
        Private Function IsAuthSettingEdited() As Boolean
            ' This must list the same indices as IsAuthSettingError. A node missing here could
            ' show error on the parent but never edited.
            Return myIsEditedNode(4) OrElse
                myIsEditedNode(TreeItem_AuthModeServer) OrElse
                myIsEditedNode(TreeItem_AuthModeServerSetting) OrElse
                myIsEditedNode(5) OrElse
                    myIsEditedNode(6) OrElse
                myIsEditedNode(TreeItem_AuthLdapServerSetting) OrElse
            myIsEditedNode(TreeItem_PrintEasyAuthentication) OrElse
            myIsEditedNode(TreeItem_ProhibitionSetting) OrElse
            myIsEditedNode(TreeItem_ExtensionServer_Setting) OrElse
            myIsEditedNode(TreeItem_AlternateExternalServer) OrElse
            myIsEditedNode(TreeItem_StrengthenAuthSetting) OrElse
            myIsEditedNode(TreeItem_AuthLdapCardInformationWriteSetting) OrElse
            myIsEditedNode(TreeItem_ICCServerGroupInfoList) OrElse
            myIsEditedNode(TreeItem_ICCServerGroupServerInfoList) OrElse
                    myIsEditedNode(TreeItem_ServerGroupInfo) OrElse
                      myIsEditedNode(TreeItem_SimpleServerGroupInfoList) OrElse
                      myIsEditedNode(TreeItem_SimpleServerGroupServerInfoList)
        End Function

        ''' <summary>
        ''' Returns VLAN authentication setting error 
        ''' if one in 2 items are error, return true
        ''' </summary>
        ''' <returns>true or false</returns>
        ''' <remarks></remarks>
        Private Function IsAuthSettingVLANError() As Boolean
            ' TreeItem_AuthInformationVLAN is both read here and written by the caller's roll-up
            ' text. Its flag comes only from CheckAuthSettingUpdate.
            Return myIsErrorNode(TreeItem_AuthInformationVLAN) OrElse myIsErrorNode(TreeItem_UserSettingVLAN)
        End Function

        ''' <summary>
        ''' Returns VLAN authentication setting edited 
        ''' if one in 2 items are edited, return true
        ''' </summary>
        ''' <returns>true or false</returns>
        ''' <remarks></remarks>
        Private Function IsAuthSettingVLANEdited() As Boolean
            Return myIsEditedNode(TreeItem_AuthInformationVLAN) OrElse myIsEditedNode(TreeItem_UserSettingVLAN)
        End Function

        ''' <summary>
        ''' Returns VLAN address setting error 
        ''' if one in 3 items are error, return true
        ''' </summary>
        ''' <returns>true or false</returns>
        ''' <remarks></remarks>
        Private Function IsAddressSettingVLANError() As Boolean
            Return myIsErrorNode(TreeItem_AddressSettingVLAN) OrElse myIsErrorNode(TreeItem_GroupSettingVLAN) OrElse myIsErrorNode(TreeItem_ProgramKeySettingVLAN)
        End Function

        ''' <summary>
        ''' Returns VLAN address setting edited
        ''' if one in 3 items are edited, return true
        ''' </summary>
        ''' <returns>true or false</returns>
        ''' <remarks></remarks>
        Private Function IsAddressSettingVLANEdited() As Boolean
            Return myIsEditedNode(TreeItem_AddressSettingVLAN) OrElse myIsEditedNode(TreeItem_GroupSettingVLAN) OrElse myIsEditedNode(TreeItem_ProgramKeySettingVLAN)
        End Function

        ''' <summary>
        ''' Returns server setting error 
        ''' if one of the items is error, return true
        ''' </summary>
        ''' <returns>true or false</returns>
        ''' <remarks></remarks>
        Private Function IsServerSettingError() As Boolean
            ' TreeItem_LdapICAlternateExternalServer is not read directly. It reaches this result
            ' through the TreeItem_AuthLdapServerSetting flag, so the LDAP roll-up has to run
            ' first.
            Return myIsErrorNode(TreeItem_AuthModeServer) OrElse
            myIsErrorNode(TreeItem_AuthModeServerSetting) OrElse
            myIsErrorNode(TreeItem_AuthLdapServerSetting) OrElse
            myIsErrorNode(TreeItem_PrintEasyAuthentication) OrElse
            myIsErrorNode(TreeItem_AlternateExternalServer) OrElse
            myIsErrorNode(TreeItem_StrengthenAuthSetting) OrElse
            myIsErrorNode(TreeItem_AuthLdapCardInformationWriteSetting) OrElse
            myIsErrorNode(TreeItem_ICCServerGroupInfoList) OrElse
            myIsErrorNode(TreeItem_ICCServerGroupServerInfoList) OrElse
            myIsErrorNode(TreeItem_ServerGroupInfo) OrElse
            myIsErrorNode(TreeItem_SimpleServerGroupInfoList) OrElse
            myIsErrorNode(TreeItem_SimpleServerGroupServerInfoList)
        End Function

        ''' <summary>
        ''' Returns server setting edited 
        ''' if one of the items is edited, return true
        ''' </summary>
        ''' <returns>true or false</returns>
        ''' <remarks></remarks>
        Private Function IsServerSettingEdited() As Boolean
            Return myIsEditedNode(TreeItem_AuthModeServer) OrElse
                myIsEditedNode(TreeItem_AuthModeServerSetting) OrElse
                myIsEditedNode(TreeItem_AuthLdapServerSetting) OrElse
            myIsEditedNode(TreeItem_PrintEasyAuthentication) OrElse
            myIsEditedNode(TreeItem_AlternateExternalServer) OrElse
            myIsEditedNode(TreeItem_StrengthenAuthSetting) OrElse
            myIsEditedNode(TreeItem_AuthLdapCardInformationWriteSetting) OrElse
            myIsEditedNode(TreeItem_ICCServerGroupInfoList) OrElse
            myIsEditedNode(TreeItem_ICCServerGroupServerInfoList) OrElse
                    myIsEditedNode(TreeItem_ServerGroupInfo) OrElse
                      myIsEditedNode(TreeItem_SimpleServerGroupInfoList) OrElse
                      myIsEditedNode(TreeItem_SimpleServerGroupServerInfoList)
        End Function

        ''' <summary>
        ''' Returns extension server setting edited 
        ''' if one in 1 items are edited, return true
        ''' </summary>
        ''' <returns>true or false</returns>
        ''' <remarks></remarks>
        Private Function IsExtensionServerSettingEdited() As Boolean
            ' The edited check of the extension server roll-up reads only TreeItem_JobExecution,
            ' not the flag of TreeItem_ExtensionServer_Setting itself.
            Return myIsEditedNode(TreeItem_JobExecution)
        End Function

        ''' <summary>
        ''' Returns extension server setting error 
        ''' if one in 1 items are error, return true
        ''' </summary>
        ''' <returns>true or false</returns>
        ''' <remarks></remarks>
        Private Function IsExtensionServerSettingError() As Boolean
            Return myIsErrorNode(TreeItem_JobExecution) OrElse myIsErrorNode(TreeItem_ExtensionServer_Setting)
        End Function

#End Region

#Region "CheckUpdate"
        ''' <summary>
        ''' check node and update state of node Auth tree
        ''' </summary>
        ''' <param name="objAuthSetting">node </param>
        ''' <remarks></remarks>
        Private Sub CheckAuthSettingUpdate(ByVal objAuthSetting As UserAuth.CAuthSetting, ByVal bIsVLAN As Boolean)
            ' No node text is written here; the callers' roll-ups write it. An invalid and edited
            ' setting sets only the error flag.
            Dim xnodeType As Integer
            If bIsVLAN Then
                xnodeType = TreeItem_AuthInformationVLAN
            Else
                xnodeType = 4
            End If

            If CAuthSetting.IsError(objAuthSetting) Then
                myIsErrorNode(xnodeType) = True
            ElseIf CAuthSetting.IsEdited(objAuthSetting) Then
                myIsEditedNode(xnodeType) = True
            End If
        End Sub

        ''' <summary>
        ''' check node and update state of node Auth tree
        ''' </summary>
        ''' <param name="objTrackCollection">node </param>
        ''' <remarks></remarks>
        Private Sub CheckTrackUpdate(ByVal objTrackCollection As UserAuth.CTrackInfoCollection)
            ' Index 5 is the track node. The same literal is read by IsAuthSettingError and
            ' IsAuthSettingEdited.
            Dim xnodeType As Integer
            xnodeType = 5

            If CTrack.IsError(objTrackCollection) Then
                SetNodeText(NodeType.OnError, xnodeType)
                myIsErrorNode(xnodeType) = True
            ElseIf CTrack.IsEdited(objTrackCollection) Then
                SetNodeText(NodeType.Edited, xnodeType)
                myIsEditedNode(xnodeType) = True
            Else
                SetNodeText(NodeType.Normal, xnodeType)
            End If
        End Sub

        ''' <summary>
        ''' check node and update state of node Auth tree
        ''' </summary>
        ''' <param name="objUserCollection">node </param>
        ''' <remarks></remarks>
        Private Sub CheckUserUpdate(ByVal objUserCollection As UserAuth.CUserInfoCollection, ByVal bIsVLAN As Boolean)
            ' Index 6 is the user node for normal data, and TreeItem_UserSettingVLAN is used for
            ' VLAN data. Both indices are read by the matching roll-ups.
            Dim xnodeType As Integer
            If bIsVLAN Then
                xnodeType = TreeItem_UserSettingVLAN
            Else
                xnodeType = 6
            End If

            If CUser.IsError(objUserCollection) Then
                SetNodeText(NodeType.OnError, xnodeType)
                myIsErrorNode(xnodeType) = True
            ElseIf CUser.IsEdited(objUserCollection) Then
                SetNodeText(NodeType.Edited, xnodeType)
                myIsEditedNode(xnodeType) = True
            Else
                SetNodeText(NodeType.Normal, xnodeType)
            End If
        End Sub

        ''' <summary>
        ''' check node and update state of node Auth tree(TreeItem_ExtensionServer_Setting only)
        ''' </summary>
        ''' <param name="objAuthSetting">node </param>
        ''' <remarks></remarks>
        Private Sub CheckExtensionServerUpdate(ByVal objAuthSetting As UserAuth.CAuthSetting)
            ' The text written here for TreeItem_ExtensionServer_Setting is overwritten later in
            ' UpdateAuthTree. The flag set here is kept.
            Dim xnodeType As Integer
            xnodeType = TreeItem_ExtensionServer_Setting

            If CAuthSetting.IsExtensionServerError(objAuthSetting) Then
                SetNodeText(NodeType.OnError, xnodeType)
                myIsErrorNode(xnodeType) = True
            ElseIf CAuthSetting.IsExtensionServerEdited(objAuthSetting) Then
                SetNodeText(NodeType.Edited, xnodeType)
                myIsEditedNode(xnodeType) = True
            Else
                SetNodeText(NodeType.Normal, xnodeType)
            End If
        End Sub
        ''' <summary>
        ''' check node and update state of node Auth tree
        ''' </summary>
        ''' <param name="objAuthSetting">node </param>
        ''' <remarks></remarks>
        Private Sub CheckJobExecutionUpdate(ByVal objAuthSetting As UserAuth.CAuthSetting)
            ' The TreeItem_JobExecution flags feed the TreeItem_ExtensionServer_Setting roll-up.
            Dim xnodeType As Integer
            xnodeType = TreeItem_JobExecution

            If CAuthSetting.IsJobExecutionError(objAuthSetting) Then
                SetNodeText(NodeType.OnError, xnodeType)
                myIsErrorNode(xnodeType) = True
            ElseIf CAuthSetting.IsJobExecutionEdited(objAuthSetting) Then
                SetNodeText(NodeType.Edited, xnodeType)
                myIsEditedNode(xnodeType) = True
            Else
                SetNodeText(NodeType.Normal, xnodeType)
            End If
        End Sub

        ''' <summary>
        ''' check node and update state of node Auth tree
        ''' </summary>
        ''' <param name="objAuthSetting">node </param>
        ''' <remarks></remarks>
        Private Sub CheckStrengthenAuthUpdate(ByVal objAuthSetting As UserAuth.CAuthSetting)
            Dim xnodeType As Integer
            xnodeType = TreeItem_StrengthenAuthSetting

            If objAuthSetting.StrengthenAuthSetting.IsError Then
                SetNodeText(NodeType.OnError, xnodeType)
                myIsErrorNode(xnodeType) = True
            ElseIf objAuthSetting.StrengthenAuthSetting.IsEdited Then
                SetNodeText(NodeType.Edited, xnodeType)
                myIsEditedNode(xnodeType) = True
            Else
                SetNodeText(NodeType.Normal, xnodeType)
            End If
        End Sub

        ''' <summary>
        ''' check node and update state of node Auth tree
        ''' </summary>
        ''' <param name="objAuthSetting">node </param>
        ''' <remarks></remarks>
        Private Sub CheckCardInformationWriteSetting(ByVal objAuthSetting As UserAuth.CAuthSetting)
            Dim xnodeType As Integer
            xnodeType = TreeItem_AuthLdapCardInformationWriteSetting

            ' The TreeItem_AuthLdapCardInformationWriteSetting flag is read by the LDAP/IC roll-up
            ' as well as by both server and authentication roll-ups.
            If objAuthSetting.AuthDataSearch.CardInformationWriteSetting.IsError Then
                SetNodeText(NodeType.OnError, xnodeType)
                myIsErrorNode(xnodeType) = True
            ElseIf objAuthSetting.AuthDataSearch.CardInformationWriteSetting.IsEdited Then
                SetNodeText(NodeType.Edited, xnodeType)
                myIsEditedNode(xnodeType) = True
            Else
                SetNodeText(NodeType.Normal, xnodeType)
            End If
        End Sub

        ''' <summary>
        ''' check node and update state of node Auth tree
        ''' </summary>
        ''' <param name="objAuthSetting">node </param>
        ''' <remarks></remarks>
        Private Sub CheckICCServerGroupInfoList(ByVal objAuthSetting As UserAuth.CAuthSetting)
            Dim xnodeType As Integer
            xnodeType = TreeItem_ICCServerGroupInfoList

            If objAuthSetting.ServerGroupSetting.IccServerGroupInfoList.IsError Then
                SetNodeText(NodeType.OnError, xnodeType)
                myIsErrorNode(xnodeType) = True
            ElseIf objAuthSetting.ServerGroupSetting.IccServerGroupInfoList.IsEdited Then
                SetNodeText(NodeType.Edited, xnodeType)
                myIsEditedNode(xnodeType) = True
            Else
                SetNodeText(NodeType.Normal, xnodeType)
            End If
        End Sub

        ''' <summary>
        ''' check node and update state of node Auth tree
        ''' </summary>
        ''' <param name="objAuthSetting">node </param>
        ''' <remarks></remarks>
        Private Sub CheckICCServerGroupServerInfoList(ByVal objAuthSetting As UserAuth.CAuthSetting)
            Dim xnodeType As Integer
            xnodeType = TreeItem_ICCServerGroupServerInfoList

            If objAuthSetting.ServerGroupSetting.IccServerGroupServerInfoList.IsError Then
                SetNodeText(NodeType.OnError, xnodeType)
                myIsErrorNode(xnodeType) = True
            ElseIf objAuthSetting.ServerGroupSetting.IccServerGroupServerInfoList.IsEdited Then
                SetNodeText(NodeType.Edited, xnodeType)
                myIsEditedNode(xnodeType) = True
            Else
                SetNodeText(NodeType.Normal, xnodeType)
            End If
        End Sub

        ''' <summary>
        ''' check node and update state of node Auth tree
        ''' </summary>
        ''' <param name="objAuthSetting">node </param>
        ''' <remarks></remarks>
        Private Sub CheckSimpleServerGroupInfoList(ByVal objAuthSetting As UserAuth.CAuthSetting)
            Dim xnodeType As Integer
            xnodeType = TreeItem_SimpleServerGroupInfoList

            If objAuthSetting.ServerGroupSetting.SimpleServerGroupInfoList.IsError Then
                SetNodeText(NodeType.OnError, xnodeType)
                myIsErrorNode(xnodeType) = True
            ElseIf objAuthSetting.ServerGroupSetting.SimpleServerGroupInfoList.IsEdited Then
                SetNodeText(NodeType.Edited, xnodeType)
                myIsEditedNode(xnodeType) = True
            Else
                SetNodeText(NodeType.Normal, xnodeType)
            End If
        End Sub

        ''' <summary>
        ''' check node and update state of node Auth tree
        ''' </summary>
        ''' <param name="objAuthSetting">node </param>
        ''' <remarks></remarks>
        Private Sub CheckSimpleServerGroupServerInfoList(ByVal objAuthSetting As UserAuth.CAuthSetting)
            Dim xnodeType As Integer
            xnodeType = TreeItem_SimpleServerGroupServerInfoList

            If objAuthSetting.ServerGroupSetting.SimpleServerGroupServerInfoList.IsError Then
                SetNodeText(NodeType.OnError, xnodeType)
                myIsErrorNode(xnodeType) = True
            ElseIf objAuthSetting.ServerGroupSetting.SimpleServerGroupServerInfoList.IsEdited Then
                SetNodeText(NodeType.Edited, xnodeType)
                myIsEditedNode(xnodeType) = True
            Else
                SetNodeText(NodeType.Normal, xnodeType)
            End If
        End Sub

        ''' <summary>
        ''' check node and update state of node Auth tree
        ''' </summary>
        ''' <param name="objAuthSetting">node </param>
        ''' <remarks></remarks>
        Private Sub CheckServerGroupInfo(ByVal objAuthSetting As UserAuth.CAuthSetting)
            Dim xnodeType As Integer
            xnodeType = TreeItem_ServerGroupInfo

            If objAuthSetting.ServerGroupSetting.ServerGroupInfoList.IsError Then
                SetNodeText(NodeType.OnError, xnodeType)
                myIsErrorNode(xnodeType) = True
            ElseIf objAuthSetting.ServerGroupSetting.ServerGroupInfoList.IsEdited Then
                SetNodeText(NodeType.Edited, xnodeType)
                myIsEditedNode(xnodeType) = True
            Else
                SetNodeText(NodeType.Normal, xnodeType)
            End If
        End Sub

        ''' <summary>
        ''' Returns whether one of the LDAP/IC server nodes is error
        ''' </summary>
        ''' <returns>true or false</returns>
        Public Function IsLdapIcServerError() As Boolean
            ' TreeItem_AuthLdapServerSetting is both an input here and the node the caller writes
            ' the result to. Once its flag is True, this stays True.
            Return myIsErrorNode(TreeItem_LdapICAlternateExternalServer) OrElse myIsErrorNode(TreeItem_AuthLdapServerSetting) OrElse
                    myIsErrorNode(TreeItem_AuthLdapCardInformationWriteSetting)
        End Function

        ''' <summary>
        ''' Returns whether one of the LDAP/IC server nodes is edited
        ''' </summary>
        ''' <returns>true or false</returns>
        Public Function IsLdapIcServerEdited() As Boolean
            Return myIsEditedNode(TreeItem_LdapICAlternateExternalServer) OrElse myIsEditedNode(TreeItem_AuthLdapServerSetting) OrElse
                    myIsEditedNode(TreeItem_AuthLdapCardInformationWriteSetting)
        End Function

        ''' <summary>
        ''' check node and update state of node Authtree
        ''' </summary>
        ''' <param name="objServerGroupSetting">node </param>
        ''' <remarks></remarks>
        Private Sub CheckAuthServerSettingUpdate(ByVal objServerGroupSetting As AuthParameter.CServerGroupSetting)
            ' Only the server group part of the authentication setting is checked here. The detail
            ' check for TreeItem_AuthModeServerSetting takes the whole setting.
            Dim xnodeType As Integer
            xnodeType = TreeItem_AuthModeServer

            ' The TreeItem_AuthModeServer flags are read by both server and authentication
            ' roll-ups.
            If CAuthServerSetting.IsError(objServerGroupSetting) Then
                SetNodeText(NodeType.OnError, xnodeType)
                myIsErrorNode(xnodeType) = True
            ElseIf CAuthServerSetting.IsEdited(objServerGroupSetting) Then
                SetNodeText(NodeType.Edited, xnodeType)
                myIsEditedNode(xnodeType) = True
            Else
                SetNodeText(NodeType.Normal, xnodeType)
            End If
        End Sub

        ''' <summary>
        ''' check node and update state of node Authtree
        ''' </summary>
        ''' <param name="objServerSetting">node </param>
        ''' <remarks></remarks>
        Private Sub CheckAuthServerDetailSettingUpdate(ByVal objServerSetting As UserAuth.CAuthSetting)
            Dim xnodeType As Integer
            xnodeType = TreeItem_AuthModeServerSetting

            If CAuthServerDetailSetting.IsError(objServerSetting) Then
                SetNodeText(NodeType.OnError, xnodeType)
                myIsErrorNode(xnodeType) = True
            ElseIf CAuthServerDetailSetting.IsEdited(objServerSetting) Then
                SetNodeText(NodeType.Edited, xnodeType)
                myIsEditedNode(xnodeType) = True
            Else
                SetNodeText(NodeType.Normal, xnodeType)
            End If
        End Sub

        ''' <summary>
        ''' check node and update state of node ProhibitionSetting
        ''' </summary>
        ''' <param name="objOperationLevel">node </param>
        ''' <remarks></remarks>
        Private Sub CheckProhibitionSettingUpdate(ByVal objOperationLevel As AdminPermanent.COperationLevel)
            Dim xnodeType As Integer
            xnodeType = TreeItem_ProhibitionSetting

            ' The TreeItem_ProhibitionSetting flag is read by the authentication roll-up but not
            ' the server roll-up.
            If CAuthProhibitionSetting.IsError(objOperationLevel) Then
                SetNodeText(NodeType.OnError, xnodeType)
                myIsErrorNode(xnodeType) = True
            ElseIf CAuthProhibitionSetting.IsEdited(objOperationLevel) Then
                SetNodeText(NodeType.Edited, xnodeType)
                myIsEditedNode(xnodeType) = True
            Else
                SetNodeText(NodeType.Normal, xnodeType)
            End If
        End Sub

        ''' <summary>
        ''' check node and update state of node PrintEasyAuthentication
        ''' </summary>
        ''' <param name="objPrintEasyAuth">node </param>
        ''' <remarks></remarks>
        Private Sub CheckPrintEasyAuthenticationUpdate(ByVal objPrintEasyAuth As AuthParameter.CPrintEasyAuthentication)
            Dim xnodeType As Integer
            xnodeType = TreeItem_PrintEasyAuthentication
            If CPrintEasyAuthServerSetting.IsError(objPrintEasyAuth) Then
                SetNodeText(NodeType.OnError, xnodeType)
                myIsErrorNode(xnodeType) = True
            ElseIf CPrintEasyAuthServerSetting.IsEdited(objPrintEasyAuth) Then
                SetNodeText(NodeType.Edited, xnodeType)
                myIsEditedNode(xnodeType) = True
            Else
                SetNodeText(NodeType.Normal, xnodeType)
            End If
        End Sub

        ''' <summary>
        ''' check node and update state of node AuthdataSearch
        ''' </summary>
        ''' <param name="objAuthDataSearch">node </param>
        ''' <remarks></remarks>
        Private Sub CheckAuthLdapServerSettingUpdate(ByVal objAuthDataSearch As AuthParameter.CAuthDataSearch)
            Dim xnodeType As Integer
            xnodeType = TreeItem_AuthLdapServerSetting

            If CAuthLdapServerSetting.IsError(objAuthDataSearch) Then
                SetNodeText(NodeType.OnError, xnodeType)
                myIsErrorNode(xnodeType) = True
            ElseIf CAuthLdapServerSetting.IsEdited(objAuthDataSearch) Then
                SetNodeText(NodeType.Edited, xnodeType)
                myIsEditedNode(xnodeType) = True
            Else
                SetNodeText(NodeType.Normal, xnodeType)
            End If
        End Sub

        ''' <summary>
        ''' check node and update state of node BoxInfo
        ''' </summary>
        ''' <param name="objUserBoxList">node </param>
        ''' <remarks></remarks>
        Private Sub CheckBoxInfoUpdate(ByVal objUserBoxList As BoxData.CUserBoxList)
            Dim xnodeType As Integer
            xnodeType = TreeItem_BoxInfo

            ' Error is tested before edited, as in the other checks, so a box list that is both
            ' sets only the error flag.
            If CBox.IsError(objUserBoxList) Then
                SetNodeText(NodeType.OnError, xnodeType)
                myIsErrorNode(xnodeType) = True
            ElseIf CBox.IsEdited(objUserBoxList) Then
                SetNodeText(NodeType.Edited, xnodeType)
                myIsEditedNode(xnodeType) = True
            Else
                SetNodeText(NodeType.Normal, xnodeType)
            End If
        End Sub

        ''' <summary>
        ''' This reads the same flag CheckBoxInfoUpdate sets, so it returns True while any earlier
        ''' update left it set.
        ''' </summary>
        Private Function IsBoxInfoError() As Boolean
            Return myIsErrorNode(TreeItem_BoxInfo)
        End Function

        Private Function IsBoxInfoEdited() As Boolean
            Return myIsEditedNode(TreeItem_BoxInfo)
        End Function

        ''' <summary>
        ''' check node and update state of node Auth tree
        ''' </summary>
        ''' <param name="objAuthSetting">node </param>
        ''' <remarks></remarks>
        Private Sub CheckAuthExServerSettingUpdate(ByVal objAuthSetting As UserAuth.CAuthSetting)
            ' This uses the same CAuthServerDetailSetting checks as
            ' TreeItem_AuthModeServerSetting, but writes to the TreeItem_ExtensionServer_Setting
            ' node and flags.
            Dim xnodeType As Integer
            xnodeType = TreeItem_ExtensionServer_Setting


            If CAuthServerDetailSetting.IsError(objAuthSetting) Then
                SetNodeText(NodeType.OnError, xnodeType)
                myIsErrorNode(xnodeType) = True
            ElseIf CAuthServerDetailSetting.IsEdited(objAuthSetting) Then
                SetNodeText(NodeType.Edited, xnodeType)
                myIsEditedNode(xnodeType) = True
            Else
                SetNodeText(NodeType.Normal, xnodeType)
            End If

        End Sub

        ''' <summary>
        ''' This writes the TreeItem_TempAttestation_Setting node from the detail checks of
        ''' CAuthSetting.
        ''' </summary>
        Private Sub CheckAuthExServerSettingUpdateDetail(ByVal objAuthSetting As UserAuth.CAuthSetting)
            Dim xnodeType As Integer
            xnodeType = TreeItem_TempAttestation_Setting


            If CAuthSetting.IsDetailError(objAuthSetting) Then
                SetNodeText(NodeType.OnError, xnodeType)
                myIsErrorNode(xnodeType) = True
            ElseIf CAuthSetting.IsDetailEdited(objAuthSetting) Then
                SetNodeText(NodeType.Edited, xnodeType)
                myIsEditedNode(xnodeType) = True
            Else
                SetNodeText(NodeType.Normal, xnodeType)
            End If

        End Sub

        ''' <summary>
        ''' This writes the TreeItem_ExtensionServer_Down node from the down checks of CAuthSetting.
        ''' </summary>
        Private Sub CheckAuthExServerSettingUpdateDownLimit(ByVal objAuthSetting As UserAuth.CAuthSetting)
            Dim xnodeType As Integer
            xnodeType = TreeItem_ExtensionServer_Down


            If CAuthSetting.IsDownError(objAuthSetting) Then
                SetNodeText(NodeType.OnError, xnodeType)
                myIsErrorNode(xnodeType) = True
            ElseIf CAuthSetting.IsDownEdited(objAuthSetting) Then
                SetNodeText(NodeType.Edited, xnodeType)
                myIsEditedNode(xnodeType) = True
            Else
                SetNodeText(NodeType.Normal, xnodeType)
            End If

        End Sub

#End Region

    End Class
End Namespace
