' Refreshes the authentication and address branches of a parameter tree from one device's data.
' UpdateAuthTree and UpdateAddressTree each run per-node checks through RunTreeCheck, so a check
' that throws is traced and the rest still run. Each check asks a validator whether its part of
' the device data has an error or edits, writes the node's text, and raises that node's flag in
' myIsErrorNode or myIsEditedNode. Parent nodes are then relabelled from the aggregate functions,
' which OR the stored flags together, so every child check must run before its parent block. No
' method here sets a flag back to False.
Imports DRADEVIO.bt.psa.v4.DataObjectV67
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.GUI.Main

Namespace GUI
Partial Public Class CParameterInfo

    ''' <summary>
    ''' Linear search that returns the index of the first element of FunctionValueArray equal to the
    ''' given node type, or -1 when none matches. With duplicates the earliest wins: for {A, B, A},
    ''' searching A returns 0.
    ''' </summary>
    Private Function NodeToIndex(ByVal enmFunctionTreeNodeType As CIT5Ph33PluginTypes.FunctionTreeNodeType) As Integer
        NodeToIndex = -1

        ' For an empty array UBound is -1, so the loop body never runs and the result stays -1.
        ' UBound throws if FunctionValueArray is Nothing.
        For intCnt As Integer = 0 To UBound(FunctionValueArray)
            If FunctionValueArray(intCnt) = enmFunctionTreeNodeType Then
                NodeToIndex = intCnt
                Exit For
            End If
        Next
    End Function

    ''' <summary>
    ''' Runs one check and swallows any exception after writing its full text to the Trace
    ''' listeners. This lets the update passes go on to the next node when one check fails.
    ''' </summary>
    Private Sub RunTreeCheck(ByVal check As System.Action)
        Try
            check()
        Catch ex As Exception
            System.Diagnostics.Trace.WriteLine(ex.ToString())
        End Try
    End Sub

    ''' <summary>
    ''' Leaf checks run first. The aggregate blocks follow in a fixed order: extension server, LDAP,
    ''' PrintEasy, server setting, authentication root, box. Each later block reads flags that the
    ''' earlier ones may have raised.
    ''' </summary>
    Private Sub UpdateAuthTree(objDevice As CDevice)
        ' An exception in one check, including a missing sub-object of objDevice, is traced and
        ' leaves only that check's node with its previous text.
        Try
            ' The property path is evaluated inside the lambda, not before the call. A Nothing
            ' anywhere along it therefore throws inside RunTreeCheck's Try rather than in this
            ' method.
            Call RunTreeCheck(Sub() CheckAuthSettingUpdate(objDevice.DeviceData.Authentication.AuthSetting))
            Call RunTreeCheck(Sub() CheckTrackUpdate(objDevice.DeviceData.Authentication.TrackCollection))
            Call RunTreeCheck(Sub() CheckUserUpdate(objDevice.DeviceData.Authentication.UserCollection))
            Call RunTreeCheck(Sub() CheckExtensionServerUpdate(objDevice.DeviceData.Authentication.AuthSetting))
            Call RunTreeCheck(Sub() CheckJobExecutionUpdate(objDevice.DeviceData.Authentication.AuthSetting))
            Call RunTreeCheck(Sub() CheckCardInformationWriteSetting(objDevice.DeviceData.Authentication.AuthSetting))
            Call RunTreeCheck(Sub() CheckAlternateServerUpdate(objDevice.DeviceData.Authentication.AuthSetting))
            Call RunTreeCheck(Sub() CheckLdapIcAlternateServerUpdate(objDevice.DeviceData.Authentication.AuthSetting))
            Call RunTreeCheck(Sub() CheckPrintEasyAlternateServerUpdate(objDevice.DeviceData.Authentication.AuthSetting))
            Call RunTreeCheck(Sub() CheckStrengthenAuthUpdate(objDevice.DeviceData.Authentication.AuthSetting))
            ' This is the only check that receives the server setting nested under AuthMode
            ' instead of the whole AuthSetting. It drives the TreeItem_AuthModeServer node.
            Call RunTreeCheck(Sub() CheckAuthServerSettingUpdate(objDevice.DeviceData.Authentication.AuthSetting.AuthMode.ServerSetting))
            Call RunTreeCheck(Sub() CheckAuthServerDetailSettingUpdate(objDevice.DeviceData.Authentication.AuthSetting))
            Call RunTreeCheck(Sub() CheckProhibitionSettingUpdate(objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.OperationLevel))
            Call RunTreeCheck(Sub() CheckBoxInfoUpdate(objDevice.DeviceData.DeviceBox.UserBoxList))

            ' When myFDeviceView is Nothing, or a node does not exist in the view, that check is
            ' skipped. The node's flags keep whatever earlier passes set, and the aggregate blocks
            ' below still read them.
            If myFDeviceView IsNot Nothing Then
                If myFDeviceView.ExistsAuthLdapSetingNode Then
                    Call RunTreeCheck(Sub() CheckAuthLdapServerSettingUpdate(objDevice.DeviceData.Authentication.AuthSetting.AuthDataSearch))
                End If

                If myFDeviceView.ExsitPrintEasySettingNode Then
                    Call RunTreeCheck(Sub() CheckPrintEasyAuthenticationUpdate(objDevice.DeviceData.Authentication.AuthSetting.PrintEasyAuthentication))
                End If
            End If

            ' These two checks write the TempAttestation_Setting and ExtensionServer_Down nodes.
            ' No aggregate function in this class reads those nodes' flags.
            Call RunTreeCheck(Sub() CheckAuthExServerSettingUpdateDetail(objDevice.DeviceData.Authentication.AuthSetting))
            Call RunTreeCheck(Sub() CheckAuthExServerSettingUpdateDownLimit(objDevice.DeviceData.Authentication.AuthSetting))

            ' Node 89's text is decided by flag 96 and by the error flag CheckExtensionServerUpdate
            ' set on 89. It replaces the text CheckExtensionServerUpdate wrote, but flag 89 set there
            ' stays and still counts in IsAuthSettingError.
            If IsExtensionServerSettingError() Then
                Call SetNodeText(CParameterInfo.NodeType.OnError, CParameterInfo.TreeItem_ExtensionServer_Setting)
                myIsErrorNode(CParameterInfo.TreeItem_ExtensionServer_Setting) = True
            ElseIf IsExtensionServerSettingEdited() Then
                Call SetNodeText(CParameterInfo.NodeType.Edited, CParameterInfo.TreeItem_ExtensionServer_Setting)
                myIsEditedNode(CParameterInfo.TreeItem_ExtensionServer_Setting) = True
            Else
                Call SetNodeText(CParameterInfo.NodeType.Normal, CParameterInfo.TreeItem_ExtensionServer_Setting)
            End If

            ' Raises the AuthLdapServerSetting flag when the LDAP IC alternate server or the
            ' card-write node has an error or edits. This block must stay above the server-setting
            ' block, because IsServerSettingError does not read
            ' TreeItem_LdapICAlternateExternalServer itself. For example, an alternate-server
            ' error shows up on the server-setting node only through the flag raised here.
            If IsLdapIcServerError() Then
                Call SetNodeText(CParameterInfo.NodeType.OnError, CParameterInfo.TreeItem_AuthLdapServerSetting)
                myIsErrorNode(CParameterInfo.TreeItem_AuthLdapServerSetting) = True
            ElseIf IsLdapIcServerEdited() Then
                Call SetNodeText(CParameterInfo.NodeType.Edited, CParameterInfo.TreeItem_AuthLdapServerSetting)
                myIsEditedNode(CParameterInfo.TreeItem_AuthLdapServerSetting) = True
            Else
                Call SetNodeText(CParameterInfo.NodeType.Normal, CParameterInfo.TreeItem_AuthLdapServerSetting)
            End If

            ' Works the same way for PrintEasy. An error on
            ' TreeItem_PrintEasyAuthAlternateExternalServer raises the PrintEasyAuthentication
            ' flag, which is what IsServerSettingError and IsAuthSettingError read.
            If IsPrintEasyAlternateServerError() Then
                Call SetNodeText(CParameterInfo.NodeType.OnError, CParameterInfo.TreeItem_PrintEasyAuthentication)
                myIsErrorNode(CParameterInfo.TreeItem_PrintEasyAuthentication) = True
            ElseIf IsPrintEasyAlternateServerEdited() Then
                Call SetNodeText(CParameterInfo.NodeType.Edited, CParameterInfo.TreeItem_PrintEasyAuthentication)
                myIsEditedNode(CParameterInfo.TreeItem_PrintEasyAuthentication) = True
            Else
                Call SetNodeText(CParameterInfo.NodeType.Normal, CParameterInfo.TreeItem_PrintEasyAuthentication)
            End If

            ' Overwrites the text that CheckAuthServerDetailSettingUpdate wrote and sets no flag.
            ' An error in any server sub-node, including the flags propagated above, therefore
            ' shows as an error on this node.
            If IsServerSettingError() Then
                Call SetNodeText(CParameterInfo.NodeType.OnError, CParameterInfo.TreeItem_AuthModeServerSetting)
            ElseIf IsServerSettingEdited() Then
                Call SetNodeText(CParameterInfo.NodeType.Edited, CParameterInfo.TreeItem_AuthModeServerSetting)
            Else
                Call SetNodeText(CParameterInfo.NodeType.Normal, CParameterInfo.TreeItem_AuthModeServerSetting)
            End If

            ' This is the only place where node 4's text is written, because
            ' CheckAuthSettingUpdate only sets flags. Example: a job-execution edit raises the
            ' edited flag on the extension server node above, and IsAuthSettingEdited then marks
            ' node 4 as edited.
            If IsAuthSettingError() Then
                Call SetNodeText(CParameterInfo.NodeType.OnError, 4)
            ElseIf IsAuthSettingEdited() Then
                Call SetNodeText(CParameterInfo.NodeType.Edited, 4)
            Else
                Call SetNodeText(CParameterInfo.NodeType.Normal, 4)
            End If

            ' Node text follows the stored BoxInfo flags rather than the return of
            ' CheckBoxInfoUpdate. A flag raised earlier keeps its state here.
            If IsBoxInfoError() Then
                Call SetNodeText(CParameterInfo.NodeType.OnError, CParameterInfo.TreeItem_BoxInfo)
            ElseIf IsBoxInfoEdited() Then
                Call SetNodeText(CParameterInfo.NodeType.Edited, CParameterInfo.TreeItem_BoxInfo)
            Else
                Call SetNodeText(CParameterInfo.NodeType.Normal, CParameterInfo.TreeItem_BoxInfo)
            End If

        Catch ex As Exception
        Finally
        End Try
    End Sub

    ''' <summary>
    ''' Error state of the authentication root. It is true if node 4, the track node 5, the user
    ''' node 6 or any listed server, prohibition, extension, alternate, strengthen or card-write
    ''' node has its error flag set.
    ''' </summary>
    Private Function IsAuthSettingError() As Boolean
        If (Me.myIsErrorNode(4) = True) OrElse _
           (Me.myIsErrorNode(CParameterInfo.TreeItem_AuthModeServer) = True) OrElse _
           (Me.myIsErrorNode(CParameterInfo.TreeItem_AuthModeServerSetting) = True) OrElse _
           (Me.myIsErrorNode(5) = True) OrElse _
           (Me.myIsErrorNode(6) = True) OrElse _
           (Me.myIsErrorNode(CParameterInfo.TreeItem_AuthLdapServerSetting) = True) OrElse _
           (Me.myIsErrorNode(CParameterInfo.TreeItem_PrintEasyAuthentication) = True) OrElse _
           (Me.myIsErrorNode(CParameterInfo.TreeItem_ProhibitionSetting) = True) OrElse _
           (Me.myIsErrorNode(CParameterInfo.TreeItem_ExtensionServer_Setting) = True) OrElse _
           (Me.myIsErrorNode(CParameterInfo.TreeItem_AlternateExternalServer) = True) OrElse _
           (Me.myIsErrorNode(CParameterInfo.TreeItem_StrengthenAuthSetting) = True) OrElse _
           (Me.myIsErrorNode(CParameterInfo.TreeItem_AuthLdapCardInformationWriteSetting) = True) Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Reads the same nodes as IsAuthSettingError, but with edited flags. The two can both be true
    ''' at once, so callers test the error function first and error wins.
    ''' </summary>
    Private Function IsAuthSettingEdited() As Boolean
        If (Me.myIsEditedNode(4) = True) OrElse _
           (Me.myIsEditedNode(CParameterInfo.TreeItem_AuthModeServer) = True) OrElse _
           (Me.myIsEditedNode(CParameterInfo.TreeItem_AuthModeServerSetting) = True) OrElse _
           (Me.myIsEditedNode(5) = True) OrElse _
           (Me.myIsEditedNode(6) = True) OrElse _
           (Me.myIsEditedNode(CParameterInfo.TreeItem_AuthLdapServerSetting) = True) OrElse _
           (Me.myIsEditedNode(CParameterInfo.TreeItem_PrintEasyAuthentication) = True) OrElse _
           (Me.myIsEditedNode(CParameterInfo.TreeItem_ProhibitionSetting) = True) OrElse _
           (Me.myIsEditedNode(CParameterInfo.TreeItem_ExtensionServer_Setting) = True) OrElse _
           (Me.myIsEditedNode(CParameterInfo.TreeItem_AlternateExternalServer) = True) OrElse _
           (Me.myIsEditedNode(CParameterInfo.TreeItem_StrengthenAuthSetting) = True) OrElse _
           (Me.myIsEditedNode(CParameterInfo.TreeItem_AuthLdapCardInformationWriteSetting) = True) Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Covers only the server-related sub-nodes. Node 4, nodes 5 and 6, ProhibitionSetting and
    ''' ExtensionServer_Setting are left out, so errors there do not mark the server-setting node.
    ''' </summary>
    Private Function IsServerSettingError() As Boolean
        If (Me.myIsErrorNode(CParameterInfo.TreeItem_AuthModeServer) = True) OrElse _
           (Me.myIsErrorNode(CParameterInfo.TreeItem_AuthModeServerSetting) = True) OrElse _
           (Me.myIsErrorNode(CParameterInfo.TreeItem_AuthLdapServerSetting) = True) OrElse _
           (Me.myIsErrorNode(CParameterInfo.TreeItem_PrintEasyAuthentication) = True) OrElse _
           (Me.myIsErrorNode(CParameterInfo.TreeItem_AlternateExternalServer) = True) OrElse _
           (Me.myIsErrorNode(CParameterInfo.TreeItem_StrengthenAuthSetting) = True) OrElse _
           (Me.myIsErrorNode(CParameterInfo.TreeItem_AuthLdapCardInformationWriteSetting) = True) Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' The edited counterpart of IsServerSettingError, reading the same seven nodes.
    ''' </summary>
    Private Function IsServerSettingEdited() As Boolean
        If (Me.myIsEditedNode(CParameterInfo.TreeItem_AuthModeServer) = True) OrElse _
           (Me.myIsEditedNode(CParameterInfo.TreeItem_AuthModeServerSetting) = True) OrElse _
           (Me.myIsEditedNode(CParameterInfo.TreeItem_AuthLdapServerSetting) = True) OrElse _
           (Me.myIsEditedNode(CParameterInfo.TreeItem_PrintEasyAuthentication) = True) OrElse _
           (Me.myIsEditedNode(CParameterInfo.TreeItem_AlternateExternalServer) = True) OrElse _
           (Me.myIsEditedNode(CParameterInfo.TreeItem_StrengthenAuthSetting) = True) OrElse _
           (Me.myIsEditedNode(CParameterInfo.TreeItem_AuthLdapCardInformationWriteSetting) = True) Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Only node 96 is read. Flag 89's own edited value does not affect node 89's text.
    ''' </summary>
    Private Function IsExtensionServerSettingEdited() As Boolean
        If (Me.myIsEditedNode(CParameterInfo.TreeItem_JobExecution) = True) Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' True when job execution or the extension server node itself has an error. An error on either
    ''' node therefore shows on the extension server node, even if its own check found only edits.
    ''' </summary>
    Private Function IsExtensionServerSettingError() As Boolean
        If (Me.myIsErrorNode(CParameterInfo.TreeItem_JobExecution) = True OrElse Me.myIsErrorNode(CParameterInfo.TreeItem_ExtensionServer_Setting) = True) Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Sets only flags, never text. Error takes precedence, so when both conditions hold only
    ''' myIsErrorNode(4) is raised.
    ''' </summary>
    Private Sub CheckAuthSettingUpdate(objAuthSetting As Device.UserAuth.CAuthSetting)

        If Utility.CAuthSetting.IsError(objAuthSetting) = True Then
            Me.myIsErrorNode(4) = True
        ElseIf Utility.CAuthSetting.IsEdited(objAuthSetting) = True Then
            Me.myIsEditedNode(4) = True
        End If

    End Sub

    ''' <summary>
    ''' Pattern shared by the node checks below. Error beats edited, so at most one flag is raised
    ''' per call. Example: IsError False and IsEdited True gives Edited text and myIsEditedNode(5) =
    ''' True. When neither holds, the node gets Normal text and both flags stay as they were.
    ''' </summary>
    Private Sub CheckTrackUpdate(objTrackCollection As Device.UserAuth.CTrackInfoCollection)
        Dim intNode As Integer = 5
        If Utility.CTrack.IsError(objTrackCollection) = True Then

            Call SetNodeText(CParameterInfo.NodeType.OnError, intNode)
            Me.myIsErrorNode(intNode) = True

        ElseIf Utility.CTrack.IsEdited(objTrackCollection) = True Then

            Call SetNodeText(CParameterInfo.NodeType.Edited, intNode)
            Me.myIsEditedNode(intNode) = True

        Else
            Call SetNodeText(CParameterInfo.NodeType.Normal, intNode)
        End If
    End Sub

    ''' <summary>
    ''' Same pattern as the track check, applied to the user collection on node 6.
    ''' </summary>
    Private Sub CheckUserUpdate(objUserCollection As Device.UserAuth.CUserInfoCollection)
        Dim intNode As Integer = 6
        If Utility.CUser.IsError(objUserCollection) = True Then

            Call SetNodeText(CParameterInfo.NodeType.OnError, intNode)
            Me.myIsErrorNode(intNode) = True

        ElseIf Utility.CUser.IsEdited(objUserCollection) = True Then

            Call SetNodeText(CParameterInfo.NodeType.Edited, intNode)
            Me.myIsEditedNode(intNode) = True

        Else
            Call SetNodeText(CParameterInfo.NodeType.Normal, intNode)
        End If
    End Sub

    ''' <summary>
    ''' The text written here is replaced later by the extension-server aggregate block in
    ''' UpdateAuthTree. The flag it raises remains.
    ''' </summary>
    Private Sub CheckExtensionServerUpdate(objAuthSetting As Device.UserAuth.CAuthSetting)
        Dim intNode As Integer = CParameterInfo.TreeItem_ExtensionServer_Setting
        If Utility.CAuthSetting.IsExtensionServerError(objAuthSetting) = True Then

            Call SetNodeText(CParameterInfo.NodeType.OnError, intNode)
            Me.myIsErrorNode(intNode) = True

        ElseIf Utility.CAuthSetting.IsExtensionServerEdited(objAuthSetting) = True Then

            Call SetNodeText(CParameterInfo.NodeType.Edited, intNode)
            Me.myIsEditedNode(intNode) = True

        Else
            Call SetNodeText(CParameterInfo.NodeType.Normal, intNode)
        End If
    End Sub

    ''' <summary>
    ''' Its flags feed IsExtensionServerSettingError and IsExtensionServerSettingEdited. A
    ''' job-execution error or edit is therefore also shown on the extension server node.
    ''' </summary>
    Private Sub CheckJobExecutionUpdate(objAuthSetting As Device.UserAuth.CAuthSetting)
        Dim intNode As Integer = CParameterInfo.TreeItem_JobExecution
        If Utility.CAuthSetting.IsJobExecutionError(objAuthSetting) = True Then

            Call SetNodeText(CParameterInfo.NodeType.OnError, intNode)
            Me.myIsErrorNode(intNode) = True

        ElseIf Utility.CAuthSetting.IsJobExecutionEdited(objAuthSetting) = True Then
            Call SetNodeText(CParameterInfo.NodeType.Edited, intNode)
            Me.myIsEditedNode(intNode) = True

        Else
            Call SetNodeText(CParameterInfo.NodeType.Normal, intNode)
        End If
    End Sub

    ''' <summary>
    ''' Calls methods on the sub-object directly, so a missing StrengthenAuthSetting throws.
    ''' UpdateAuthTree then traces it and goes on with the next check.
    ''' </summary>
    Private Sub CheckStrengthenAuthUpdate(objAuthSetting As Device.UserAuth.CAuthSetting)
        Dim intNode As Integer = CParameterInfo.TreeItem_StrengthenAuthSetting
        If objAuthSetting.StrengthenAuthSetting.IsError() Then
            Call SetNodeText(CParameterInfo.NodeType.OnError, intNode)
            Me.myIsErrorNode(intNode) = True
        ElseIf objAuthSetting.StrengthenAuthSetting.IsEdited() Then
            Call SetNodeText(CParameterInfo.NodeType.Edited, intNode)
            Me.myIsEditedNode(intNode) = True
        Else
            Call SetNodeText(CParameterInfo.NodeType.Normal, intNode)
        End If
    End Sub

    ''' <summary>
    ''' Calls IsError and IsEdited directly on AuthDataSearch.CardInformationWriteSetting. If either
    ''' sub-object is missing the call throws, and RunTreeCheck traces the exception.
    ''' </summary>
    Private Sub CheckCardInformationWriteSetting(objAuthSetting As Device.UserAuth.CAuthSetting)
        Dim intNode As Integer = CParameterInfo.TreeItem_AuthLdapCardInformationWriteSetting
        If objAuthSetting.AuthDataSearch.CardInformationWriteSetting.IsError() Then
            Call SetNodeText(CParameterInfo.NodeType.OnError, intNode)
            Me.myIsErrorNode(intNode) = True
        ElseIf objAuthSetting.AuthDataSearch.CardInformationWriteSetting.IsEdited() Then
            Call SetNodeText(CParameterInfo.NodeType.Edited, intNode)
            Me.myIsEditedNode(intNode) = True
        Else
            Call SetNodeText(CParameterInfo.NodeType.Normal, intNode)
        End If
    End Sub

    ''' <summary>
    ''' Asks the CAuthSetting object itself instead of a Utility validator. The resulting flag
    ''' counts in both the server-setting and authentication-root aggregates.
    ''' </summary>
    Private Sub CheckAlternateServerUpdate(objAuthSetting As Device.UserAuth.CAuthSetting)
        Dim intNode As Integer = CParameterInfo.TreeItem_AlternateExternalServer
        If objAuthSetting.IsAlternateServerError() Then
            Call SetNodeText(CParameterInfo.NodeType.OnError, intNode)
            Me.myIsErrorNode(intNode) = True
        ElseIf objAuthSetting.IsAlternateServerEdited() Then
            Call SetNodeText(CParameterInfo.NodeType.Edited, intNode)
            Me.myIsEditedNode(intNode) = True
        Else
            Call SetNodeText(CParameterInfo.NodeType.Normal, intNode)
        End If
    End Sub

    ''' <summary>
    ''' This node's flags are read only by IsLdapIcServerError and IsLdapIcServerEdited. Through
    ''' them they reach the parent nodes.
    ''' </summary>
    Private Sub CheckLdapIcAlternateServerUpdate(objAuthSetting As Device.UserAuth.CAuthSetting)
        Dim intNode As Integer = CParameterInfo.TreeItem_LdapICAlternateExternalServer
        If objAuthSetting.AuthDataSearch.AlternativeServerSetting.IsError() Then
            Call SetNodeText(CParameterInfo.NodeType.OnError, intNode)
            Me.myIsErrorNode(intNode) = True
        ElseIf objAuthSetting.AuthDataSearch.AlternativeServerSetting.IsEdited() Then
            Call SetNodeText(CParameterInfo.NodeType.Edited, intNode)
            Me.myIsEditedNode(intNode) = True
        Else
            Call SetNodeText(CParameterInfo.NodeType.Normal, intNode)
        End If
    End Sub

    ''' <summary>
    ''' This node's flags reach the parent nodes only through IsPrintEasyAlternateServerError and
    ''' IsPrintEasyAlternateServerEdited.
    ''' </summary>
    Private Sub CheckPrintEasyAlternateServerUpdate(objAuthSetting As Device.UserAuth.CAuthSetting)
        Dim intNode As Integer = CParameterInfo.TreeItem_PrintEasyAuthAlternateExternalServer
        If objAuthSetting.PrintEasyAuthentication.AlternativeServerSetting.IsError() Then
            Call SetNodeText(CParameterInfo.NodeType.OnError, intNode)
            Me.myIsErrorNode(intNode) = True
        ElseIf objAuthSetting.PrintEasyAuthentication.AlternativeServerSetting.IsEdited() Then
            Call SetNodeText(CParameterInfo.NodeType.Edited, intNode)
            Me.myIsEditedNode(intNode) = True
        Else
            Call SetNodeText(CParameterInfo.NodeType.Normal, intNode)
        End If
    End Sub

    ''' <summary>
    ''' Public. Combines the LDAP IC alternate server, LDAP server setting and card-write error
    ''' flags.
    ''' </summary>
    Public Function IsLdapIcServerError() As Boolean

        If (Me.myIsErrorNode(CParameterInfo.TreeItem_LdapICAlternateExternalServer) = True) OrElse _
            (Me.myIsErrorNode(CParameterInfo.TreeItem_AuthLdapServerSetting) = True) OrElse _
            (Me.myIsErrorNode(CParameterInfo.TreeItem_AuthLdapCardInformationWriteSetting) = True) Then
            Return True
        Else
            Return False
        End If
    End Function

    Public Function IsLdapIcServerEdited() As Boolean

        If (Me.myIsEditedNode(CParameterInfo.TreeItem_LdapICAlternateExternalServer) = True) OrElse _
            (Me.myIsEditedNode(CParameterInfo.TreeItem_AuthLdapServerSetting) = True) OrElse _
            (Me.myIsEditedNode(CParameterInfo.TreeItem_AuthLdapCardInformationWriteSetting) = True) Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Public. True when either the PrintEasy alternate server node or the PrintEasy authentication
    ''' node has an error flag.
    ''' </summary>
    Public Function IsPrintEasyAlternateServerError() As Boolean

        If (Me.myIsErrorNode(CParameterInfo.TreeItem_PrintEasyAuthAlternateExternalServer) = True) OrElse _
            (Me.myIsErrorNode(CParameterInfo.TreeItem_PrintEasyAuthentication) = True) Then
            Return True
        Else
            Return False
        End If
    End Function

    Public Function IsPrintEasyAlternateServerEdited() As Boolean

        If (Me.myIsEditedNode(CParameterInfo.TreeItem_PrintEasyAuthAlternateExternalServer) = True) OrElse _
            (Me.myIsEditedNode(CParameterInfo.TreeItem_PrintEasyAuthentication) = True) Then
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' Validated through Utility.CAuthServerSetting against the AuthModeServer node.
    ''' </summary>
    Private Sub CheckAuthServerSettingUpdate(objServerSetting As Device.UserAuth.Parameter.CServerSetting)
        Dim intNode As Integer = CParameterInfo.TreeItem_AuthModeServer
        If Utility.CAuthServerSetting.IsError(objServerSetting) = True Then

            Call SetNodeText(CParameterInfo.NodeType.OnError, intNode)
            Me.myIsErrorNode(intNode) = True

        ElseIf Utility.CAuthServerSetting.IsEdited(objServerSetting) = True Then

            Call SetNodeText(CParameterInfo.NodeType.Edited, intNode)
            Me.myIsEditedNode(intNode) = True

        Else
            Call SetNodeText(CParameterInfo.NodeType.Normal, intNode)
        End If
    End Sub

    ''' <summary>
    ''' Writes text for AuthModeServerSetting that the server-setting aggregate later replaces. Its
    ''' flag is still read by IsServerSettingError and IsAuthSettingError.
    ''' </summary>
    Private Sub CheckAuthServerDetailSettingUpdate(objServerSetting As Device.UserAuth.CAuthSetting)
        Dim intNode As Integer = CParameterInfo.TreeItem_AuthModeServerSetting
        If Utility.CAuthServerDetailSetting.IsError(objServerSetting) = True Then

            Call SetNodeText(CParameterInfo.NodeType.OnError, intNode)
            Me.myIsErrorNode(intNode) = True

        ElseIf Utility.CAuthServerDetailSetting.IsEdited(objServerSetting) = True Then

            Call SetNodeText(CParameterInfo.NodeType.Edited, intNode)
            Me.myIsEditedNode(intNode) = True

        Else
            Call SetNodeText(CParameterInfo.NodeType.Normal, intNode)
        End If
    End Sub

    ''' <summary>
    ''' Reads the operation level from DeviceAdminSetting rather than Authentication. Its flags
    ''' count toward the authentication root but not toward the server-setting node.
    ''' </summary>
    Private Sub CheckProhibitionSettingUpdate(objOperationLevel As Device.AdminSetting.Permanent.COperationLevel)
        Dim intNode As Integer = CParameterInfo.TreeItem_ProhibitionSetting
        If Utility.CAuthProhibitionSetting.IsError(objOperationLevel) = True Then

            Call SetNodeText(CParameterInfo.NodeType.OnError, intNode)
            Me.myIsErrorNode(intNode) = True

        ElseIf Utility.CAuthProhibitionSetting.IsEdited(objOperationLevel) = True Then

            Call SetNodeText(CParameterInfo.NodeType.Edited, intNode)
            Me.myIsEditedNode(intNode) = True

        Else
            Call SetNodeText(CParameterInfo.NodeType.Normal, intNode)
        End If
    End Sub

    ''' <summary>
    ''' Runs only when the device view reports the PrintEasy node. Its text is then replaced by the
    ''' PrintEasy aggregate block.
    ''' </summary>
    Private Sub CheckPrintEasyAuthenticationUpdate(objPrintEasyAuth As Device.UserAuth.Parameter.CPrintEasyAuthentication)
        Dim intNode As Integer = CParameterInfo.TreeItem_PrintEasyAuthentication
        If Utility.CPrintEasyAuthServerSetting.IsError(objPrintEasyAuth) = True Then

            Call SetNodeText(CParameterInfo.NodeType.OnError, intNode)
            Me.myIsErrorNode(intNode) = True

        ElseIf Utility.CPrintEasyAuthServerSetting.IsEdited(objPrintEasyAuth) = True Then

            Call SetNodeText(CParameterInfo.NodeType.Edited, intNode)
            Me.myIsEditedNode(intNode) = True

        Else
            Call SetNodeText(CParameterInfo.NodeType.Normal, intNode)
        End If
    End Sub

    ''' <summary>
    ''' Runs only when the device view reports the LDAP setting node. Its text is then replaced by
    ''' the LDAP aggregate block.
    ''' </summary>
    Private Sub CheckAuthLdapServerSettingUpdate(objAuthDataSearch As Device.UserAuth.Parameter.CAuthDataSearch)
        Dim intNode As Integer = CParameterInfo.TreeItem_AuthLdapServerSetting
        If Utility.CAuthLdapServerSetting.IsError(objAuthDataSearch) = True Then

            Call SetNodeText(CParameterInfo.NodeType.OnError, intNode)
            Me.myIsErrorNode(intNode) = True

        ElseIf Utility.CAuthLdapServerSetting.IsEdited(objAuthDataSearch) = True Then

            Call SetNodeText(CParameterInfo.NodeType.Edited, intNode)
            Me.myIsEditedNode(intNode) = True

        Else
            Call SetNodeText(CParameterInfo.NodeType.Normal, intNode)
        End If
    End Sub

    ''' <summary>
    ''' Feeds the BoxInfo block at the end of UpdateAuthTree, which relabels this same node from the
    ''' stored flags.
    ''' </summary>
    Private Sub CheckBoxInfoUpdate(objUserBoxList As Device.Box.CUserBoxList)

        Dim intNode As Integer = CParameterInfo.TreeItem_BoxInfo
        If Utility.CBox.IsError(objUserBoxList) = True Then

            Call SetNodeText(CParameterInfo.NodeType.OnError, intNode)
            Me.myIsErrorNode(intNode) = True

        ElseIf Utility.CBox.IsEdited(objUserBoxList) = True Then

            Call SetNodeText(CParameterInfo.NodeType.Edited, intNode)
            Me.myIsEditedNode(intNode) = True

        Else
            Call SetNodeText(CParameterInfo.NodeType.Normal, intNode)
        End If

    End Sub

    ''' <summary>
    ''' Returns the stored flag, which may have been set by an earlier pass, rather than the result
    ''' of a fresh check.
    ''' </summary>
    Private Function IsBoxInfoError() As Boolean
        Return Me.myIsErrorNode(CParameterInfo.TreeItem_BoxInfo)
    End Function

    Private Function IsBoxInfoEdited() As Boolean
        Return Me.myIsEditedNode(CParameterInfo.TreeItem_BoxInfo)
    End Function

    ''' <summary>
    ''' Applies the server-detail validator to the ExtensionServer_Setting node, the same validator
    ''' CheckAuthServerDetailSettingUpdate uses for another node.
    ''' </summary>
    Private Sub CheckAuthExServerSettingUpdate(objAuthSetting As Device.UserAuth.CAuthSetting)
        Dim intNode As Integer = CParameterInfo.TreeItem_ExtensionServer_Setting
        If Utility.CAuthServerDetailSetting.IsError(objAuthSetting) = True Then

            Call SetNodeText(CParameterInfo.NodeType.OnError, intNode)
            Me.myIsErrorNode(intNode) = True

        ElseIf Utility.CAuthServerDetailSetting.IsEdited(objAuthSetting) = True Then

            Call SetNodeText(CParameterInfo.NodeType.Edited, intNode)
            Me.myIsEditedNode(intNode) = True

        Else
            Call SetNodeText(CParameterInfo.NodeType.Normal, intNode)
        End If
    End Sub

    ''' <summary>
    ''' Uses the detail validators of Utility.CAuthSetting on the TempAttestation_Setting node.
    ''' </summary>
    Private Sub CheckAuthExServerSettingUpdateDetail(objAuthSetting As Device.UserAuth.CAuthSetting)
        Dim intNode As Integer = CParameterInfo.TreeItem_TempAttestation_Setting
        If Utility.CAuthSetting.IsDetailError(objAuthSetting) = True Then

            Call SetNodeText(CParameterInfo.NodeType.OnError, intNode)
            Me.myIsErrorNode(intNode) = True

        ElseIf Utility.CAuthSetting.IsDetailEdited(objAuthSetting) = True Then

            Call SetNodeText(CParameterInfo.NodeType.Edited, intNode)
            Me.myIsEditedNode(intNode) = True

        Else
            Call SetNodeText(CParameterInfo.NodeType.Normal, intNode)
        End If
    End Sub

    ''' <summary>
    ''' Uses the down validators of Utility.CAuthSetting on the ExtensionServer_Down node.
    ''' </summary>
    Private Sub CheckAuthExServerSettingUpdateDownLimit(objAuthSetting As Device.UserAuth.CAuthSetting)
        Dim intNode As Integer = CParameterInfo.TreeItem_ExtensionServer_Down
        If Utility.CAuthSetting.IsDownError(objAuthSetting) = True Then

            Call SetNodeText(CParameterInfo.NodeType.OnError, intNode)
            Me.myIsErrorNode(intNode) = True

        ElseIf Utility.CAuthSetting.IsDownEdited(objAuthSetting) = True Then

            Call SetNodeText(CParameterInfo.NodeType.Edited, intNode)
            Me.myIsEditedNode(intNode) = True

        Else
            Call SetNodeText(CParameterInfo.NodeType.Normal, intNode)
        End If
    End Sub

    ''' <summary>
    ''' All child checks must come before the parent block at 575, which reads only the stored
    ''' flags. Like the authentication pass, an exception in one check is traced and the remaining
    ''' checks still run.
    ''' </summary>
    Private Sub UpdateAddressTree(objDevice As CDevice)

        Try
            ' As in UpdateAuthTree, each property path is evaluated inside the lambda. A missing
            ' sub-object only skips that one check.
            Call RunTreeCheck(Sub() CheckAbbrUpdate(objDevice.DeviceData.Address.AbbrCollection))
            Call RunTreeCheck(Sub() CheckGroupAbbrUpdate(objDevice.DeviceData.Address.GroupAbbrCollection))
            Call RunTreeCheck(Sub() CheckProgramKeyUpdate(objDevice.DeviceData.Address.ProgramKeyCollection))
            Call RunTreeCheck(Sub() CheckPageNameUpdate(objDevice.DeviceData.Address.ProgramPageNameInf.ProgramPageNameList))
            ' Subject and content checks receive both DeviceData and DeviceDataB02 settings. Both
            ' must exist, or these calls throw and leave their own nodes as they were.
            Call RunTreeCheck(Sub() CheckSubjectUpdate(objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.SubjectSettingList, objDevice.DeviceData.DeviceAdminSetting.PermanentSetting, objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting))
            Call RunTreeCheck(Sub() CheckContentUpdate(objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.ContentSettingList, objDevice.DeviceData.DeviceAdminSetting.PermanentSetting, objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting))
            ' The prefix list and the suffix list go to one check. IsAddressSettingError and
            ' IsAddressSettingEdited read only the PrefixSetting node for it.
            Call RunTreeCheck(Sub() CheckPrefixSuffixUpdate(objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.PrefixSettingList, objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.SuffixSettingList))

            ' Node 7 is labelled from the seven child flags read by the address aggregates. Error
            ' outranks edited, and edited outranks normal.
            If Me.IsAddressSettingError() Then
                Call SetNodeText(CParameterInfo.NodeType.OnError, 7)
            ElseIf Me.IsAddressSettingEdited() Then
                Call SetNodeText(CParameterInfo.NodeType.Edited, 7)
            Else
                Call SetNodeText(CParameterInfo.NodeType.Normal, 7)
            End If

        Catch ex As Exception
        Finally
        End Try
    End Sub

    ''' <summary>
    ''' True if node 8, node 9, or the program key, page name, title, text or prefix node has its
    ''' error flag set.
    ''' </summary>
    Private Function IsAddressSettingError() As Boolean
        If (Me.myIsErrorNode(8) = True) OrElse _
           (Me.myIsErrorNode(9) = True) OrElse _
           (Me.myIsErrorNode(CParameterInfo.TreeItem_ProgramKeySetting) = True) OrElse _
           (Me.myIsErrorNode(CParameterInfo.TreeItem_PageNameSetting) = True) OrElse _
           (Me.myIsErrorNode(CParameterInfo.TreeItem_TitleSetting) = True) OrElse _
           (Me.myIsErrorNode(CParameterInfo.TreeItem_TextSetting) = True) OrElse _
           (Me.myIsErrorNode(CParameterInfo.TreeItem_PrefixSetting) = True) Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' The edited counterpart of IsAddressSettingError, reading the same seven nodes.
    ''' </summary>
    Private Function IsAddressSettingEdited() As Boolean
        If (Me.myIsEditedNode(8) = True) OrElse _
           (Me.myIsEditedNode(9) = True) OrElse _
           (Me.myIsEditedNode(CParameterInfo.TreeItem_ProgramKeySetting) = True) OrElse _
           (Me.myIsEditedNode(CParameterInfo.TreeItem_PageNameSetting) = True) OrElse _
           (Me.myIsEditedNode(CParameterInfo.TreeItem_TitleSetting) = True) OrElse _
           (Me.myIsEditedNode(CParameterInfo.TreeItem_TextSetting) = True) OrElse _
           (Me.myIsEditedNode(CParameterInfo.TreeItem_PrefixSetting) = True) Then
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' Maps an edit flag to an error state. OnError and OnErrorDuplicate give True, and every other
    ''' value, including edited ones, gives False.
    ''' </summary>
    Private Function IsAdminSettingError(enmEditFlag As Device.Common.CEnumDefine.EEditFlag) As Boolean
        Select Case enmEditFlag
            Case Device.Common.CEnumDefine.EEditFlag.OnError, Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Return True
            Case Else
                Return False
        End Select
    End Function

End Class
End Namespace
