' Keeps the parameter tree's authentication and address nodes in step with a device's data. Each
' node shows normal, edited or error text, and the per-node flags in myIsErrorNode and
' myIsEditedNode record which nodes are in error or edited. UpdateAuthTree and UpdateAddressTree
' first run one check per leaf node. Each check asks a checker whether its slice of the device
' data has an error or edits, sets the node text and raises at most one flag. The methods then
' roll these flags up into parent nodes with the Is...Error and Is...Edited helpers, so the leaf
' checks must run before the roll-ups read the flags. Error always wins over edited, and the flags
' are only ever raised here, never cleared.
Imports DRADEVIO.bt.psa.v4.DataObjectV62
Imports DRADEVIO.bt.psa.v4.DataObjectInterface
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.GUI.Main
Imports System.Web.Services.Protocols
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.GUI.CInterface
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.GUI
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.Utility

Namespace GUI

    Partial Public Class CParameterInfo

        'AddressBook 4～15, Program Dest, etc.
        '<editor-fold desc="Constants_Address">
        'Constant
        '</editor-fold>

        '<editor-fold desc="Constants_Auth">
        '</editor-fold>

        '<editor-fold desc="Constants_ExternalServer">
        '</editor-fold>

        '<editor-fold desc="Constants_ExtensionOpt">
        'Constant
        '</editor-fold>

        'Other.
        ''' <summary>
        ''' This returns the position of the first match in FunctionValueArray, or -1 when the node
        ''' is absent. An empty array has UBound -1, so the loop does not run and the result is -1.
        ''' Callers must check for -1 before using the result as an index.
        ''' </summary>
        Private Function NodeToIndex(ByVal enmFunctionTreeNodeType As CPelmeDorTypes.FunctionTreeNodeType) As Integer
            Dim intIndex As Integer = -1
            Dim i As Integer
            For i = 0 To UBound(FunctionValueArray)
                If FunctionValueArray(i) = enmFunctionTreeNodeType Then
                    intIndex = i
                    Exit For
                End If
            Next
            Return (intIndex)
        End Function


        ''' <summary>
        ''' Runs the leaf checks for the authentication nodes, then derives parent node text from
        ''' the flags they raised. The roll-ups are ordered: the extension server, LDAP and
        ''' PrintEasy blocks raise flags on their nodes, and IsServerSettingError and
        ''' IsAuthSettingError read those flags afterwards. For example, an error only on the LDAP
        ''' alternate server raises TreeItem_LdapICAlternateExternalServer, and the LDAP block
        ''' copies it to TreeItem_AuthLdapServerSetting. That makes both the server setting and auth
        ''' setting parents show error. An exception from any step leaves the method, so later nodes
        ''' keep their previous text.
        ''' </summary>
        Private Sub UpdateAuthTree(ByVal objDevice As CDevice)
            'No errors.
            Try
                ' Every property path below starts at objDevice.DeviceData; a Nothing anywhere
                ' along a path throws and ends the whole update through the Catch below.
                With objDevice
                    'AuthData.
                    CheckAuthSettingUpdate(.DeviceData.Authentication.AuthSetting)
                    CheckTrackUpdate(.DeviceData.Authentication.TrackCollection)
                    CheckUserUpdate(.DeviceData.Authentication.UserCollection)

                    ' These six checks all read the same AuthSetting object, but each raises a
                    ' flag on its own node. The job execution, LDAP alternate and PrintEasy
                    ' alternate flags reach the parent roll-ups only through the per-node roll-ups
                    ' after the With block.
                    CheckExtensionServerUpdate(.DeviceData.Authentication.AuthSetting)
                    CheckJobExecutionUpdate(.DeviceData.Authentication.AuthSetting)
                    CheckAlternateServerUpdate(.DeviceData.Authentication.AuthSetting)
                    CheckLdapIcAlternateServerUpdate(.DeviceData.Authentication.AuthSetting)
                    CheckPrintEasyAlternateServerUpdate(.DeviceData.Authentication.AuthSetting)
                    CheckStrengthenAuthUpdate(.DeviceData.Authentication.AuthSetting)

                    'Auth Server Setting node
                    CheckAuthServerSettingUpdate(.DeviceData.Authentication.AuthSetting.AuthMode.ServerSetting)

                    'Auth Server Detail Setting node 
                    CheckAuthServerDetailSettingUpdate(.DeviceData.Authentication.AuthSetting)

                    'Prohibition Setting node
                    CheckProhibitionSettingUpdate(.DeviceData.DeviceAdminSetting.PermanentSetting.OperationLevel)

                    'BoxInfo
                    CheckBoxInfoUpdate(.DeviceData.DeviceBox.UserBoxList)

                    'Auth Ldap Server Setting node
                    If Not myFDeviceView Is Nothing AndAlso myFDeviceView.ExistsAuthLdapSetingNode Then
                        ' When there is no device view, or it has no LDAP node, this check is
                        ' skipped and TreeItem_AuthLdapServerSetting gets no flag from it. The
                        ' LDAP roll-up below still sets that node's text from the alternate server
                        ' flag alone.
                        CheckAuthLdapServerSettingUpdate(.DeviceData.Authentication.AuthSetting.AuthDataSearch)
                    End If

                    'PrintEasy Server Setting node
                    If Not myFDeviceView Is Nothing AndAlso myFDeviceView.ExsitPrintEasySettingNode Then
                        ' Same guard as the LDAP check; when it is skipped, the PrintEasy roll-up
                        ' below decides that node's text from
                        ' TreeItem_PrintEasyAuthAlternateExternalServer alone.
                        CheckPrintEasyAuthenticationUpdate(.DeviceData.Authentication.AuthSetting.PrintEasyAuthentication)
                    End If

                    ' TreeItem_TempAttestation_Setting and TreeItem_ExtensionServer_Down get their
                    ' text and flags here only; none of the roll-ups below reads their flags.
                    CheckAuthExServerSettingUpdateDetail(.DeviceData.Authentication.AuthSetting)
                    CheckAuthExServerSettingUpdateDownLimit(.DeviceData.Authentication.AuthSetting)

                End With
                ' This overwrites the text CheckExtensionServerUpdate just gave the same node, so
                ' the final text follows the job execution flags and the node's own error flag. The
                ' node's own flag from that earlier check still counts in IsAuthSettingError.
                If IsExtensionServerSettingError() = True Then
                    ' Raising the flag here is what lets a job execution error reach
                    ' IsAuthSettingError, which checks TreeItem_ExtensionServer_Setting but not
                    ' TreeItem_JobExecution.
                    Call SetNodeText(NodeType.OnError, TreeItem_ExtensionServer_Setting)
                    myIsErrorNode(TreeItem_ExtensionServer_Setting) = True
                ElseIf IsExtensionServerSettingEdited() = True Then
                    Call SetNodeText(NodeType.Edited, TreeItem_ExtensionServer_Setting)
                    ' Likewise carries a job execution edit up to IsAuthSettingEdited.
                    myIsEditedNode(TreeItem_ExtensionServer_Setting) = True
                Else
                    Call SetNodeText(NodeType.Normal, TreeItem_ExtensionServer_Setting)
                End If

                ' The LDAP server node is shown as the union of itself and its alternate server
                ' node. Raising its flags here lets an alternate server problem reach
                ' IsServerSettingError and IsAuthSettingError, which do not read
                ' TreeItem_LdapICAlternateExternalServer.
                If IsLdapIcServerError() = True Then
                    Call SetNodeText(NodeType.OnError, TreeItem_AuthLdapServerSetting)
                    myIsErrorNode(TreeItem_AuthLdapServerSetting) = True
                ElseIf IsLdapIcServerEdited() = True Then
                    Call SetNodeText(NodeType.Edited, TreeItem_AuthLdapServerSetting)
                    myIsEditedNode(TreeItem_AuthLdapServerSetting) = True
                Else
                    Call SetNodeText(NodeType.Normal, TreeItem_AuthLdapServerSetting)
                End If

                ' Same pattern for PrintEasy: the node's text and flags combine its own check with
                ' TreeItem_PrintEasyAuthAlternateExternalServer before the parents are evaluated.
                If IsPrintEasyAlternateServerError() = True Then
                    Call SetNodeText(NodeType.OnError, TreeItem_PrintEasyAuthentication)
                    myIsErrorNode(TreeItem_PrintEasyAuthentication) = True
                ElseIf IsPrintEasyAlternateServerEdited() = True Then
                    Call SetNodeText(NodeType.Edited, TreeItem_PrintEasyAuthentication)
                    myIsEditedNode(TreeItem_PrintEasyAuthentication) = True
                Else
                    Call SetNodeText(NodeType.Normal, TreeItem_PrintEasyAuthentication)
                End If

                ' Overwrites the text CheckAuthServerDetailSettingUpdate gave
                ' TreeItem_AuthModeServerSetting, so the node shows the combined state of the
                ' server group. Unlike the three blocks above, this one raises no flag.
                If IsServerSettingError() = True Then
                    Call SetNodeText(NodeType.OnError, TreeItem_AuthModeServerSetting)
                ElseIf IsServerSettingEdited() = True Then
                    Call SetNodeText(NodeType.Edited, TreeItem_AuthModeServerSetting)
                Else
                    Call SetNodeText(NodeType.Normal, TreeItem_AuthModeServerSetting)
                End If

                ' TreeItem_AuthSetting has its flag raised by CheckAuthSettingUpdate but gets no
                ' text until this point, which sets it from all eleven auth flags.
                If IsAuthSettingError() = True Then
                    Call SetNodeText(NodeType.OnError, TreeItem_AuthSetting)
                ElseIf IsAuthSettingEdited() = True Then
                    Call SetNodeText(NodeType.Edited, TreeItem_AuthSetting)
                Else
                    Call SetNodeText(NodeType.Normal, TreeItem_AuthSetting)
                End If

                ' Box information is rolled up on its own and does not affect the auth setting
                ' node.
                If IsBoxInfoError() = True Then
                    Call SetNodeText(NodeType.OnError, TreeItem_BoxInfo)
                ElseIf IsBoxInfoEdited() = True Then
                    Call SetNodeText(NodeType.Edited, TreeItem_BoxInfo)
                Else
                    Call SetNodeText(NodeType.Normal, TreeItem_BoxInfo)
                End If

            Catch ex As Exception
                'Null.
                Exit Sub
            Finally
                'Null.
            End Try
        End Sub

        ''' <summary>
        ''' Returns True as soon as any of the eleven listed flags is set, since OrElse stops at the
        ''' first True. Track, user and prohibition errors count here but not in
        ''' IsServerSettingError.
        ''' </summary>
        Private Function IsAuthSettingError() As Boolean
            If myIsErrorNode(TreeItem_AuthSetting) = True OrElse _
                myIsErrorNode(TreeItem_AuthModeServer) = True OrElse _
                myIsErrorNode(TreeItem_AuthModeServerSetting) = True OrElse _
                myIsErrorNode(TreeItem_TrackSetting) = True OrElse _
                myIsErrorNode(TreeItem_UserSetting) = True OrElse _
                myIsErrorNode(TreeItem_AuthLdapServerSetting) = True OrElse _
                myIsErrorNode(TreeItem_PrintEasyAuthentication) = True OrElse _
                myIsErrorNode(TreeItem_ProhibitionSetting) = True OrElse _
                myIsErrorNode(TreeItem_ExtensionServer_Setting) = True OrElse _
                myIsErrorNode(TreeItem_AlternateExternalServer) = True OrElse _
                myIsErrorNode(TreeItem_StrengthenAuthSetting) = True Then

                Return True
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' Reads the same eleven nodes as IsAuthSettingError, from the edited flags. Callers test
        ''' the error helper first, so a set of nodes that has both an error and an edit shows as
        ''' error.
        ''' </summary>
        Private Function IsAuthSettingEdited() As Boolean
            If myIsEditedNode(TreeItem_AuthSetting) = True OrElse _
                myIsEditedNode(TreeItem_AuthModeServer) = True OrElse _
                myIsEditedNode(TreeItem_AuthModeServerSetting) = True OrElse _
                myIsEditedNode(TreeItem_TrackSetting) = True OrElse _
                myIsEditedNode(TreeItem_UserSetting) = True OrElse _
                myIsEditedNode(TreeItem_AuthLdapServerSetting) = True OrElse _
                myIsEditedNode(TreeItem_PrintEasyAuthentication) = True OrElse _
                myIsEditedNode(TreeItem_ProhibitionSetting) = True OrElse _
                myIsEditedNode(TreeItem_ExtensionServer_Setting) = True OrElse _
                myIsEditedNode(TreeItem_AlternateExternalServer) = True OrElse _
                myIsEditedNode(TreeItem_StrengthenAuthSetting) = True Then

                Return True
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' Checks the server subset, six of the eleven auth nodes.
        ''' CheckAuthServerDetailSettingUpdate and the LDAP and PrintEasy roll-ups must have run
        ''' first for their flags to count.
        ''' </summary>
        Private Function IsServerSettingError() As Boolean
            If myIsErrorNode(TreeItem_AuthModeServer) = True OrElse _
                myIsErrorNode(TreeItem_AuthModeServerSetting) = True OrElse _
                myIsErrorNode(TreeItem_AuthLdapServerSetting) = True OrElse _
                myIsErrorNode(TreeItem_PrintEasyAuthentication) = True OrElse _
                myIsErrorNode(TreeItem_AlternateExternalServer) = True OrElse _
                myIsErrorNode(TreeItem_StrengthenAuthSetting) = True Then

                Return True
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' Edited counterpart over the same six nodes, checked only after IsServerSettingError
        ''' returned False.
        ''' </summary>
        Private Function IsServerSettingEdited() As Boolean
            If myIsEditedNode(TreeItem_AuthModeServer) = True OrElse _
                myIsEditedNode(TreeItem_AuthModeServerSetting) = True OrElse _
                myIsEditedNode(TreeItem_AuthLdapServerSetting) = True OrElse _
                myIsEditedNode(TreeItem_PrintEasyAuthentication) = True OrElse _
                myIsEditedNode(TreeItem_AlternateExternalServer) = True OrElse _
                myIsEditedNode(TreeItem_StrengthenAuthSetting) = True Then

                Return True
            Else
                Return False
            End If
        End Function

        'Check if a Extension Server Setting Edited.
        Private Function IsExtensionServerSettingEdited() As Boolean
            ' Reads only TreeItem_JobExecution. The extension server node's own edited flag is not
            ' consulted here, though it still counts in IsAuthSettingEdited.
            If myIsEditedNode(TreeItem_JobExecution) = True Then
                Return True
            Else
                Return False
            End If
        End Function

        'Check if a Extension Server Setting Error.
        Private Function IsExtensionServerSettingError() As Boolean
            ' Unlike the edited check, the error check includes the node's own flag, so an error
            ' from CheckExtensionServerUpdate survives the roll-up.
            If myIsErrorNode(TreeItem_JobExecution) = True OrElse myIsErrorNode(TreeItem_ExtensionServer_Setting) = True Then
                Return True
            Else
                Return False
            End If
        End Function

        'Check if AuthData node needs update. If NeedUpdate is true, Auth data are changed.
        Private Sub CheckAuthSettingUpdate(ByVal objAuthSetting As Device.UserAuth.CAuthSetting)
            '2009/03/09
            If CAuthSetting.IsError(objAuthSetting) Then
                ' No node text is set here; TreeItem_AuthSetting gets its text from the roll-up at
                ' the end of UpdateAuthTree. When the setting is in error, the edited flag is left
                ' untouched even if it was also edited.
                myIsErrorNode(TreeItem_AuthSetting) = True
            ElseIf CAuthSetting.IsEdited(objAuthSetting) Then
                myIsEditedNode(TreeItem_AuthSetting) = True
            End If

        End Sub

        'Check if Track node needs update. If NeedUpdate is true, Track are changed.
        Private Sub CheckTrackUpdate(ByVal objTrackCollection As Device.UserAuth.CTrackInfoCollection)
            ' The text set here is final for the track node; its flag only feeds the auth setting
            ' roll-ups.
            Dim intNodeIndex As Integer
            intNodeIndex = TreeItem_TrackSetting
            '2009/03/09
            If CTrack.IsError(objTrackCollection) Then
                SetNodeText(NodeType.OnError, intNodeIndex)
                myIsErrorNode(intNodeIndex) = True
            ElseIf CTrack.IsEdited(objTrackCollection) Then
                SetNodeText(NodeType.Edited, intNodeIndex)
                myIsEditedNode(intNodeIndex) = True
            Else
                SetNodeText(NodeType.Normal, intNodeIndex)
            End If

        End Sub

        'Check if User node needs update. If NeedUpdate is true, User are changed.
        Private Sub CheckUserUpdate(ByVal objUserCollection As Device.UserAuth.CUserInfoCollection)
            ' Makes the same three-way choice as the track check, against the user collection; the
            ' user node's text is not changed again later in UpdateAuthTree.
            Dim intNodeIndex As Integer
            intNodeIndex = TreeItem_UserSetting
            '2009/03/09
            If CUser.IsError(objUserCollection) Then
                SetNodeText(NodeType.OnError, intNodeIndex)
                myIsErrorNode(intNodeIndex) = True
            ElseIf CUser.IsEdited(objUserCollection) Then
                SetNodeText(NodeType.Edited, intNodeIndex)
                myIsEditedNode(intNodeIndex) = True
            Else
                SetNodeText(NodeType.Normal, intNodeIndex)
            End If
        End Sub

        'Check if Auth Extension Server needs update. If NeedUpdate is true, Auth Extension Server are changed.
        Private Sub CheckExtensionServerUpdate(ByVal objAuthSetting As Device.UserAuth.CAuthSetting)
            Dim intNodeIndex As Integer
            intNodeIndex = TreeItem_ExtensionServer_Setting

            ' The text set here is replaced by the extension server roll-up in UpdateAuthTree;
            ' only the flag raised here has a lasting effect.
            If CAuthSetting.IsExtensionServerError(objAuthSetting) = True Then
                SetNodeText(NodeType.OnError, intNodeIndex)
                myIsErrorNode(intNodeIndex) = True
            ElseIf CAuthSetting.IsExtensionServerEdited(objAuthSetting) = True Then
                SetNodeText(NodeType.Edited, intNodeIndex)
                myIsEditedNode(intNodeIndex) = True
            Else
                SetNodeText(NodeType.Normal, intNodeIndex)
            End If

        End Sub

        Private Sub CheckJobExecutionUpdate(ByVal objAuthSetting As Device.UserAuth.CAuthSetting)
            Dim intNodeIndex As Integer
            intNodeIndex = TreeItem_JobExecution

            ' Feeds the extension server node: the roll-up in UpdateAuthTree reads
            ' TreeItem_JobExecution for both its error and edited state.
            If CAuthSetting.IsJobExecutionError(objAuthSetting) = True Then
                SetNodeText(NodeType.OnError, intNodeIndex)
                myIsErrorNode(intNodeIndex) = True
            ElseIf CAuthSetting.IsJobExecutionEdited(objAuthSetting) = True Then
                SetNodeText(NodeType.Edited, intNodeIndex)
                myIsEditedNode(intNodeIndex) = True
            Else
                SetNodeText(NodeType.Normal, intNodeIndex)
            End If
        End Sub

        Private Sub CheckStrengthenAuthUpdate(ByVal objAuthSetting As Device.UserAuth.CAuthSetting)
            Dim intNodeIndex As Integer
            intNodeIndex = TreeItem_StrengthenAuthSetting
            ' Reads the flags straight off the StrengthenAuthSetting object. If that property is
            ' Nothing, the access throws and UpdateAuthTree stops at this point.
            If objAuthSetting.StrengthenAuthSetting.IsError Then
                SetNodeText(NodeType.OnError, intNodeIndex)
                myIsErrorNode(intNodeIndex) = True
            ElseIf objAuthSetting.StrengthenAuthSetting.IsEdited Then
                SetNodeText(NodeType.Edited, intNodeIndex)
                myIsEditedNode(intNodeIndex) = True
            Else
                SetNodeText(NodeType.Normal, intNodeIndex)
            End If
        End Sub

        Private Sub CheckAlternateServerUpdate(ByVal objAuthSetting As Device.UserAuth.CAuthSetting)
            Dim intNodeIndex As Integer
            intNodeIndex = TreeItem_AlternateExternalServer

            ' The alternate external server state comes from properties on the setting itself. Its
            ' flag is read by both IsServerSettingError and IsAuthSettingError.
            If objAuthSetting.IsAlternateServerError Then
                SetNodeText(NodeType.OnError, intNodeIndex)
                myIsErrorNode(intNodeIndex) = True
            ElseIf objAuthSetting.IsAlternateServerEdited Then
                SetNodeText(NodeType.Edited, intNodeIndex)
                myIsEditedNode(intNodeIndex) = True
            Else
                SetNodeText(NodeType.Normal, intNodeIndex)
            End If
        End Sub

        Private Sub CheckLdapIcAlternateServerUpdate(ByVal objAuthSetting As Device.UserAuth.CAuthSetting)
            Dim intNodeIndex As Integer
            intNodeIndex = TreeItem_LdapICAlternateExternalServer

            ' The LDAP alternate server state sits under AuthDataSearch, and this check runs even
            ' when the LDAP server check is skipped. This node's flags feed only
            ' IsLdapIcServerError and IsLdapIcServerEdited.
            If objAuthSetting.AuthDataSearch.AlternativeServerSetting.IsError Then
                SetNodeText(NodeType.OnError, intNodeIndex)
                myIsErrorNode(intNodeIndex) = True
            ElseIf objAuthSetting.AuthDataSearch.AlternativeServerSetting.IsEdited Then
                SetNodeText(NodeType.Edited, intNodeIndex)
                myIsEditedNode(intNodeIndex) = True
            Else
                SetNodeText(NodeType.Normal, intNodeIndex)
            End If
        End Sub

        Private Sub CheckPrintEasyAlternateServerUpdate(ByVal objAuthSetting As Device.UserAuth.CAuthSetting)
            Dim intNodeIndex As Integer
            intNodeIndex = TreeItem_PrintEasyAuthAlternateExternalServer

            ' The PrintEasy alternate server state sits under PrintEasyAuthentication, and this
            ' check runs unguarded. Its flags feed only IsPrintEasyAlternateServerError and
            ' IsPrintEasyAlternateServerEdited.
            If objAuthSetting.PrintEasyAuthentication.AlternativeServerSetting.IsError Then
                SetNodeText(NodeType.OnError, intNodeIndex)
                myIsErrorNode(intNodeIndex) = True
            ElseIf objAuthSetting.PrintEasyAuthentication.AlternativeServerSetting.IsEdited Then
                SetNodeText(NodeType.Edited, intNodeIndex)
                myIsEditedNode(intNodeIndex) = True
            Else
                SetNodeText(NodeType.Normal, intNodeIndex)
            End If
        End Sub

        ''' <summary>
        ''' Public, so other classes can query the combined LDAP state. Returns True when either the
        ''' LDAP server node or its alternate server node has its error flag; for example, alternate
        ''' flag True and server flag False gives True.
        ''' </summary>
        Public Function IsLdapIcServerError() As Boolean
            If Me.myIsErrorNode(TreeItem_LdapICAlternateExternalServer) = False AndAlso Me.myIsErrorNode(TreeItem_AuthLdapServerSetting) = False Then
                Return False
            End If
            Return True
        End Function

        ''' <summary>
        ''' Edited counterpart: returns False only when neither of the two edited flags is set.
        ''' </summary>
        Public Function IsLdapIcServerEdited() As Boolean
            If Me.myIsEditedNode(TreeItem_LdapICAlternateExternalServer) = False AndAlso Me.myIsEditedNode(TreeItem_AuthLdapServerSetting) = False Then
                Return False
            End If
            Return True
        End Function

        ''' <summary>
        ''' Returns True when the PrintEasy node or its alternate server node has an error flag, and
        ''' False only when both are clear.
        ''' </summary>
        Public Function IsPrintEasyAlternateServerError() As Boolean
            If Me.myIsErrorNode(TreeItem_PrintEasyAuthAlternateExternalServer) = False AndAlso Me.myIsErrorNode(TreeItem_PrintEasyAuthentication) = False Then
                Return False
            End If
            Return True
        End Function

        ''' <summary>
        ''' Edited counterpart over the same two PrintEasy nodes.
        ''' </summary>
        Public Function IsPrintEasyAlternateServerEdited() As Boolean
            If Me.myIsEditedNode(TreeItem_PrintEasyAuthAlternateExternalServer) = False AndAlso Me.myIsEditedNode(TreeItem_PrintEasyAuthentication) = False Then
                Return False
            End If
            Return True
        End Function

        'Check if AuthServerSetting node needs update. If NeedUpdate is true, Network are changed.
        Private Sub CheckAuthServerSettingUpdate(ByVal objServerSetting As _
                Device.UserAuth.Parameter.CServerSetting)
            ' TreeItem_AuthModeServer keeps the text set here, and its flags feed both the server
            ' and auth setting roll-ups.
            Dim intNodeIndex As Integer
            intNodeIndex = TreeItem_AuthModeServer
            'C.2009/03/09
            If CAuthServerSetting.IsError(objServerSetting) Then
                SetNodeText(NodeType.OnError, intNodeIndex)
                myIsErrorNode(intNodeIndex) = True
            ElseIf CAuthServerSetting.IsEdited(objServerSetting) Then
                SetNodeText(NodeType.Edited, intNodeIndex)
                myIsEditedNode(intNodeIndex) = True
            Else
                SetNodeText(NodeType.Normal, intNodeIndex)
            End If
        End Sub

        'Check if AuthServerDetailSetting node needs update. If NeedUpdate is true, the Enabled of Setting are changed.
        Private Sub CheckAuthServerDetailSettingUpdate(ByVal objServerSetting As Device.UserAuth.CAuthSetting)
            ' The text set on TreeItem_AuthModeServerSetting here is replaced by the server
            ' setting roll-up in UpdateAuthTree; the flag raised here is one of that roll-up's
            ' inputs.
            Dim intNodeIndex As Integer = TreeItem_AuthModeServerSetting

            If CAuthServerDetailSetting.IsError(objServerSetting) = True Then
                SetNodeText(NodeType.OnError, intNodeIndex)
                myIsErrorNode(intNodeIndex) = True
            ElseIf CAuthServerDetailSetting.IsEdited(objServerSetting) = True Then
                SetNodeText(NodeType.Edited, intNodeIndex)
                myIsEditedNode(intNodeIndex) = True
            Else
                SetNodeText(NodeType.Normal, intNodeIndex)
            End If

        End Sub

        'Check if ProhibitionSetting node needs update. If ProhibitionLevel is true, the text of node is changed.
        Private Sub CheckProhibitionSettingUpdate(ByVal objOperationLevel As Device.AdminSetting.Permanent.COperationLevel)
            ' The prohibition state comes from the device admin operation level, not from the auth
            ' data. Its flag still counts toward the auth setting node through IsAuthSettingError.
            Dim intNodeIndex As Integer = TreeItem_ProhibitionSetting

            If CAuthProhibitionSetting.IsError(objOperationLevel) = True Then
                SetNodeText(NodeType.OnError, intNodeIndex)
                myIsErrorNode(intNodeIndex) = True
            ElseIf CAuthProhibitionSetting.IsEdited(objOperationLevel) = True Then
                SetNodeText(NodeType.Edited, intNodeIndex)
                myIsEditedNode(intNodeIndex) = True
            Else
                SetNodeText(NodeType.Normal, intNodeIndex)
            End If
        End Sub

        'Check if PrintEasyAuth node needs update. If NeedUpdate is true, Auth PrintEasy are changed.
        Private Sub CheckPrintEasyAuthenticationUpdate(ByVal objPrintEasyAuth As _
                Device.UserAuth.Parameter.CPrintEasyAuthentication)
            ' Called only when the device view has a PrintEasy setting node; its text is then
            ' replaced by the PrintEasy roll-up.
            Dim intNodeIndex As Integer
            intNodeIndex = TreeItem_PrintEasyAuthentication

            If CPrintEasyAuthServerSetting.IsError(objPrintEasyAuth) Then
                SetNodeText(NodeType.OnError, intNodeIndex)
                myIsErrorNode(intNodeIndex) = True
            ElseIf CPrintEasyAuthServerSetting.IsEdited(objPrintEasyAuth) Then
                SetNodeText(NodeType.Edited, intNodeIndex)
                myIsEditedNode(intNodeIndex) = True
            Else
                SetNodeText(NodeType.Normal, intNodeIndex)
            End If
        End Sub

        'Check if AuthServerSetting node needs update. If NeedUpdate is true, Network are changed.
        Private Sub CheckAuthLdapServerSettingUpdate(ByVal objAuthDataSearch As Device.UserAuth.Parameter.CAuthDataSearch)
            ' Called only when the device view has the LDAP node. The text set here is then
            ' replaced by the LDAP roll-up, which also considers the alternate server.
            Dim intNodeIndex As Integer
            intNodeIndex = TreeItem_AuthLdapServerSetting
            'C.2009/03/09
            If CAuthLdapServerSetting.IsError(objAuthDataSearch) Then
                SetNodeText(NodeType.OnError, intNodeIndex)
                myIsErrorNode(intNodeIndex) = True
            ElseIf CAuthLdapServerSetting.IsEdited(objAuthDataSearch) Then
                SetNodeText(NodeType.Edited, intNodeIndex)
                myIsEditedNode(intNodeIndex) = True
            Else
                SetNodeText(NodeType.Normal, intNodeIndex)
            End If
        End Sub

        'Check if UserBox node needs update. If NeedUpdate is true, Box are changed. (2008/07/03)
        Private Sub CheckBoxInfoUpdate(ByVal objUserBoxList As Device.Box.CUserBoxList)
            ' The box node's flags are read back by IsBoxInfoError and IsBoxInfoEdited, so the
            ' roll-up at the end of UpdateAuthTree sets the same text again.
            Dim intNodeIndex As Integer
            intNodeIndex = TreeItem_BoxInfo
            '2009/03/09
            If CBox.IsError(objUserBoxList) Then
                SetNodeText(NodeType.OnError, intNodeIndex)
                myIsErrorNode(intNodeIndex) = True
            ElseIf CBox.IsEdited(objUserBoxList) Then
                SetNodeText(NodeType.Edited, intNodeIndex)
                myIsEditedNode(intNodeIndex) = True
            Else
                SetNodeText(NodeType.Normal, intNodeIndex)
            End If
        End Sub

        ''' <summary>
        ''' Single-flag wrapper that lets the box roll-up follow the same error-then-edited pattern
        ''' as the others.
        ''' </summary>
        Private Function IsBoxInfoError() As Boolean
            Return myIsErrorNode(TreeItem_BoxInfo)
        End Function

        Private Function IsBoxInfoEdited() As Boolean
            Return myIsEditedNode(TreeItem_BoxInfo)
        End Function

        Private Sub CheckAuthExServerSettingUpdate(ByVal objAuthSetting As Device.UserAuth.CAuthSetting)
            Dim intNodeIndex As Integer
            intNodeIndex = TreeItem_ExtensionServer_Setting

            If CAuthServerDetailSetting.IsError(objAuthSetting) Then
                SetNodeText(NodeType.OnError, intNodeIndex)
                myIsErrorNode(intNodeIndex) = True
            ElseIf CAuthServerDetailSetting.IsEdited(objAuthSetting) Then
                SetNodeText(NodeType.Edited, intNodeIndex)
                myIsEditedNode(intNodeIndex) = True
            Else
                SetNodeText(NodeType.Normal, intNodeIndex)
            End If
        End Sub

        ''' <summary>
        ''' Marks TreeItem_TempAttestation_Setting from the detail checks on CAuthSetting; the text
        ''' set here is final, because no roll-up reads this node.
        ''' </summary>
        Private Sub CheckAuthExServerSettingUpdateDetail(ByVal objAuthSetting As Device.UserAuth.CAuthSetting)
            Dim intNodeIndex As Integer
            intNodeIndex = TreeItem_TempAttestation_Setting
            If CAuthSetting.IsDetailError(objAuthSetting) Then
                SetNodeText(NodeType.OnError, intNodeIndex)
                myIsErrorNode(intNodeIndex) = True
            ElseIf CAuthSetting.IsDetailEdited(objAuthSetting) Then
                SetNodeText(NodeType.Edited, intNodeIndex)
                myIsEditedNode(intNodeIndex) = True
            Else
                SetNodeText(NodeType.Normal, intNodeIndex)
            End If
        End Sub


        ''' <summary>
        ''' Marks TreeItem_ExtensionServer_Down from the down checks. As with the detail node, no
        ''' roll-up here reads its flags, so they do not change the auth setting node.
        ''' </summary>
        Private Sub CheckAuthExServerSettingUpdateDownLimit(ByVal objAuthSetting As Device.UserAuth.CAuthSetting)
            Dim intNodeIndex As Integer
            intNodeIndex = TreeItem_ExtensionServer_Down
            If CAuthSetting.IsDownError(objAuthSetting) Then
                SetNodeText(NodeType.OnError, intNodeIndex)
                myIsErrorNode(intNodeIndex) = True
            ElseIf CAuthSetting.IsDownEdited(objAuthSetting) Then
                SetNodeText(NodeType.Edited, intNodeIndex)
                myIsEditedNode(intNodeIndex) = True
            Else
                SetNodeText(NodeType.Normal, intNodeIndex)
            End If
        End Sub

        'AddressBook 4～15, Program Dest, etc.
#Region "Address"

        ''' <summary>
        ''' Runs the address leaf checks, then sets the TreeItem_AddressInfo text from seven flags:
        ''' address, group, program key, page name, title, text and prefix. The roll-up must
        ''' therefore come after the checks that raise them. As in UpdateAuthTree, an exception
        ''' leaves the method, and the address info node keeps its old text.
        ''' </summary>
        Private Sub UpdateAddressTree(ByVal objDevice As CDevice)
            'No errors.
            Try
                With objDevice
                    ' Abbreviations mark TreeItem_AddressSetting through CheckAbbrUpdate below.
                    CheckAbbrUpdate(.DeviceData.Address.AbbrCollection)
                    CheckGroupAbbrUpdate(.DeviceData.Address.GroupAbbrCollection)
                    CheckProgramKeyUpdate(.DeviceData.Address.ProgramKeyCollection)

                    CheckPageNameUpdate(.DeviceData.Address.ProgramPageNameInf.ProgramPageNameList)

                    ' The subject and content checks are the only ones also given the
                    ' DeviceDataB02 settings. A Nothing DeviceDataB02 throws here and skips the
                    ' remaining checks and the roll-up.
                    CheckSubjectUpdate(.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.SubjectSettingList, _
                                       .DeviceData.DeviceAdminSetting.PermanentSetting, _
                                       .DeviceDataB02.DeviceAdminSetting.PermanentSetting)
                    CheckContentUpdate(.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.ContentSettingList, _
                                        .DeviceData.DeviceAdminSetting.PermanentSetting, _
                                        .DeviceDataB02.DeviceAdminSetting.PermanentSetting)
                    CheckPrefixSuffixUpdate(.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.PrefixSettingList, _
                                            .DeviceData.DeviceAdminSetting.PermanentSetting.Scan.SuffixSettingList)

                End With

                '2009/04/06
                If IsAddressSettingError() = True Then
                    ' No flag is raised for TreeItem_AddressInfo itself; it only shows the
                    ' combined state of its children.
                    SetNodeText(NodeType.OnError, TreeItem_AddressInfo)
                ElseIf IsAddressSettingEdited() = True Then
                    SetNodeText(NodeType.Edited, TreeItem_AddressInfo)
                Else
                    SetNodeText(NodeType.Normal, TreeItem_AddressInfo)
                End If

            Catch ex As Exception
                'Null.
                Exit Sub
            Finally
                'Null.
            End Try
        End Sub

        'Check if Address setting node needs update. If NeedUpdate is true, Address setting changed. (abbr., group, program key) (2009/04/06)
        Private Function IsAddressSettingError() As Boolean
            ' Returns True when any of the seven address child nodes has an error flag.
            If myIsErrorNode(TreeItem_AddressSetting) = True OrElse _
                myIsErrorNode(TreeItem_GroupSetting) = True OrElse _
                myIsErrorNode(TreeItem_ProgramKeySetting) = True OrElse _
                myIsErrorNode(TreeItem_PageNameSetting) = True OrElse _
                myIsErrorNode(TreeItem_TitleSetting) = True OrElse _
                myIsErrorNode(TreeItem_TextSetting) = True OrElse _
                myIsErrorNode(TreeItem_PrefixSetting) = True Then

                Return True
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' Reads the same seven nodes from the edited flags; it is tested after the error check, so
        ''' errors take priority.
        ''' </summary>
        Private Function IsAddressSettingEdited() As Boolean
            If myIsEditedNode(TreeItem_AddressSetting) = True OrElse _
                myIsEditedNode(TreeItem_GroupSetting) = True OrElse _
                myIsEditedNode(TreeItem_ProgramKeySetting) = True OrElse _
                myIsEditedNode(TreeItem_PageNameSetting) = True OrElse _
                myIsEditedNode(TreeItem_TitleSetting) = True OrElse _
                myIsEditedNode(TreeItem_TextSetting) = True OrElse _
                myIsEditedNode(TreeItem_PrefixSetting) = True Then

                Return True
            Else
                Return False
            End If
        End Function

        'Check if Admin setting node needs update. If NeedUpdate is true, Admin setting changed. (scan, prefix/suffix, etc.) (2009/04/06)
        Private Function IsAdminSettingError(ByVal enmEditFlag As Device.Common.CEnumDefine.EEditFlag) As Boolean
            ' OnError and OnErrorDuplicate count as errors. IsAdminSettingEdited accepts a disjoint
            ' set of flags, so no flag is reported by both helpers.
            Select Case enmEditFlag
                ' For example, OnErrorDuplicate returns True here, while Modified returns False
                ' and is left to IsAdminSettingEdited.
                Case Device.Common.CEnumDefine.EEditFlag.OnError, Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        Private Function IsAdminSettingEdited(ByVal enmEditFlag As Device.Common.CEnumDefine.EEditFlag) As Boolean
            Select Case enmEditFlag
                ' Appended, Modified and Deleted count as edits. Any other flag, including the two
                ' error flags, returns False, so a value outside all five makes both helpers
                ' return False.
                Case Device.Common.CEnumDefine.EEditFlag.Appended, Device.Common.CEnumDefine.EEditFlag.Modified, Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        'Check if Abbr node needs update. If NeedUpdate is true,  Abbr changed.
        Private Sub CheckAbbrUpdate(ByVal objAbbrCollection As Device.Address.CAbbrCollection)
            Dim intNodeIndex As Integer
            ' The flag index is the node's position (TreeItem_AddressSetting), as NodeToIndex
            ' gives it.
            intNodeIndex = TreeItem_AddressSetting

            ' The abbreviation collection decides TreeItem_AddressSetting, one of the seven inputs
            ' to the address roll-up; the text set here is not changed again by UpdateAddressTree.
            If CAbbr.IsError(objAbbrCollection) Then
                SetNodeText(NodeType.OnError, intNodeIndex)
                myIsErrorNode(intNodeIndex) = True
            ElseIf CAbbr.IsEdited(objAbbrCollection) Then
                SetNodeText(NodeType.Edited, intNodeIndex)
                myIsEditedNode(intNodeIndex) = True
            Else
                SetNodeText(NodeType.Normal, intNodeIndex)
            End If

        End Sub

#End Region
    End Class
End Namespace
