Imports DRADEVIO.bt.psa.v4.DataObjectV42
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address
Imports DRADEVIO.bt.psa.v4.Plugin.GartaLia.GUI

Namespace GUI
    Partial Public Class CParameterInfo



#Region "Update parameter information methods, in case of changed for Tree of devices"


        ''' <summary>
        ''' Returns the first matching position in FunctionValueArray, or -1 when none matches.
        ''' Duplicates resolve to the lowest index.
        ''' </summary>
        Private Function NodeToIndex(ByVal enmFunctionTreeNodeType As CGartaLiaTypes.FunctionTreeNodeType) As Integer
            'Function to convert Enum to Integer
            Dim functionItem As Integer = -1

            For i As Integer = 0 To UBound(FunctionValueArray)
                If FunctionValueArray(i) = enmFunctionTreeNodeType Then
                    functionItem = i
                    Exit For
                End If
            Next

            Return functionItem
        End Function


        Private Sub UpdateAuthTree(ByVal objDevice As CDevice)
            ' Any exception from a check ends the method silently. The remaining checks and the
            ' node 4 summary are skipped, and flags already set stay set.
            Try
                With objDevice

                    'Grid of Device User dialog
                    CheckAuthSettingUpdate(.DeviceData.Authentication.AuthSetting)

                    CheckTrackUpdate(.DeviceData.Authentication.TrackCollection)

                    'Grid of Device User dialog
                    CheckUserUpdate(.DeviceData.Authentication.UserCollection)

                    CheckAuthServerSettingUpdate(.DeviceData.Authentication.AuthSetting.AuthMode.ServerSetting)

                    ' Read from the admin permanent settings, yet counted in the authentication
                    ' summary.
                    CheckProhibitionSettingUpdate(.DeviceData.DeviceAdminSetting.PermanentSetting.OperationLevel)

                End With

                ' Must follow all the Check calls, since the summary reads the flags they set.
                ' Error wins over Edited.
                If IsAuthSettingError() Then
                    SetNodeText(NodeType.OnError, 4)
                ElseIf IsAuthSettingEdited() Then
                    SetNodeText(NodeType.Edited, 4)
                Else
                    SetNodeText(NodeType.Normal, 4)
                End If
            Catch ex As Exception
            Finally
            End Try
        End Sub

        Private Function IsAuthSettingError() As Boolean
            ' Node 4 is both the summary node and the holder of the common auth setting flag, so
            ' its own flag is part of the test.
            If myIsErrorNode(4) OrElse _
                myIsErrorNode(TreeItem_AuthModeServer) OrElse _
                myIsErrorNode(5) OrElse _
                myIsErrorNode(6) OrElse _
                myIsErrorNode(TreeItem_ProhibitionSetting) Then
                Return True
            End If
            Return False
        End Function

        Private Function IsAuthSettingEdited() As Boolean
            If myIsEditedNode(4) OrElse _
                myIsEditedNode(TreeItem_AuthModeServer) OrElse _
                myIsEditedNode(5) OrElse _
                myIsEditedNode(6) OrElse _
                myIsEditedNode(TreeItem_ProhibitionSetting) Then
                Return True
            End If
            Return False
        End Function

        ''' <summary>
        ''' Check update of AuthSetting dialog for Tree of Device
        ''' </summary>
        ''' <param name="objAuthSetting"></param>
        Private Sub CheckAuthSettingUpdate(ByVal objAuthSetting As Device.UserAuth.CAuthSetting)
            ' Node 4 gets only its flags here, not its label. UpdateAuthTree draws node 4
            ' afterwards from this flag combined with nodes 5 and 6 and the server and prohibition
            ' items.
            If Utility.CAuthSetting.IsError(objAuthSetting) Then
                ' Check error on Authentication Setting
                myIsErrorNode(4) = True
            Else
                ' Check modified at Authentication Setting common.
                If Utility.CAuthSetting.IsEdited(objAuthSetting) Then
                    ' Set node icon Edited
                    myIsEditedNode(4) = True
                End If
            End If

        End Sub

        ''' <summary>
        ''' Check update screen of TrackCollection dialog for Tree of Device
        ''' </summary>
        ''' <param name="objTrackCollection"></param>
        Private Sub CheckTrackUpdate(ByVal objTrackCollection As Device.UserAuth.CTrackInfoCollection)
            ' Item 5 must stay in step with IsAuthSettingError and IsAuthSettingEdited, which read
            ' it by the same literal.
            Dim nodeId As Integer = 5
            ' Error takes precedence. IsEdited is not asked for an erroneous collection, so it
            ' never gets the Edited flag.
            If Utility.CTrack.IsError(objTrackCollection) Then
                ' Set node icon Invalid
                SetNodeText(NodeType.OnError, nodeId)
                myIsErrorNode(nodeId) = True
            Else
                ' Check modified at tracks.
                If Utility.CTrack.IsEdited(objTrackCollection) Then
                    ' Set node icon Edited
                    SetNodeText(NodeType.Edited, nodeId)
                    myIsEditedNode(nodeId) = True
                Else
                    ' Set node icon Default
                    SetNodeText(NodeType.Normal, nodeId)
                End If
            End If

        End Sub

        ''' <summary>
        ''' Check update of UserCollection dialog for Tree of Device
        ''' </summary>
        ''' <param name="objUserCollection"></param>
        Private Sub CheckUserUpdate(ByVal objUserCollection As Device.UserAuth.CUserInfoCollection)
            ' Item 6 is read by the same literal in IsAuthSettingError and IsAuthSettingEdited.
            Dim nodeId As Integer = 6
            If Utility.CUser.IsError(objUserCollection) Then
                ' Set node icon Invalid
                SetNodeText(NodeType.OnError, nodeId)
                myIsErrorNode(nodeId) = True
            Else
                ' Check modified at users.
                If Utility.CUser.IsEdited(objUserCollection) Then
                    ' Set node icon Edited.
                    SetNodeText(NodeType.Edited, nodeId)
                    myIsEditedNode(nodeId) = True
                Else
                    ' Set node icon Default
                    SetNodeText(NodeType.Normal, nodeId)
                End If
            End If

        End Sub

        ''' <summary>
        ''' Check update screen of AuthMode server setting for Tree of Device
        ''' </summary>
        Private Sub CheckAuthServerSettingUpdate(ByVal objServerSetting As Device.UserAuth.Parameter.CServerSetting)

            Dim nodeId As Integer = TreeItem_AuthModeServer

            If Utility.CAuthServerSetting.IsError(objServerSetting) Then
                ' Set node icon Invalid
                SetNodeText(NodeType.OnError, nodeId)
                myIsErrorNode(nodeId) = True
            Else
                ' Check modified at server setting.
                If Utility.CAuthServerSetting.IsEdited(objServerSetting) Then
                    ' Set node icon Edited.
                    SetNodeText(NodeType.Edited, nodeId)
                    myIsEditedNode(nodeId) = True
                Else
                    ' Set node icon Default
                    SetNodeText(NodeType.Normal, nodeId)
                End If
            End If

        End Sub

        Private Sub CheckProhibitionSettingUpdate(ByVal objOperationLevel As Device.AdminSetting.Permanent.COperationLevel)


            Dim nodeId As Integer = TreeItem_ProhibitionSetting

            If Utility.CAuthProhibitionSetting.IsError(objOperationLevel) Then
                ' Set node icon Invalid
                SetNodeText(NodeType.OnError, nodeId)
                myIsErrorNode(nodeId) = True
            Else
                ' Check updated at prohibition settings.
                If Utility.CAuthProhibitionSetting.IsEdited(objOperationLevel) Then
                    ' Set node icon Edited.
                    SetNodeText(NodeType.Edited, nodeId)
                    myIsEditedNode(nodeId) = True
                Else
                    ' Set node icon Default.
                    SetNodeText(NodeType.Normal, nodeId)
                End If
            End If

        End Sub

#Region "Load/Save"
        ''' <summary>
        ''' Update parameter of Address function, in case of changed
        ''' </summary>
        Private Sub UpdateAddressTree(ByVal objDevice As CDevice)
            ' As in UpdateAuthTree, an exception skips the remaining checks and the node 7 summary
            ' without notice.
            Try
                With objDevice

                    'Grid of Address Book dialog (Contact/Group)
                    CheckAbbrUpdate(.DeviceData.Address.AbbrCollection)

                    'Grid of Address Book dialog (Contact/Group)
                    CheckGroupAbbrUpdate(.DeviceData.Address.GroupAbbrCollection)

                    'Grid of Program dialog & ProgramPageName dialogs
                    CheckProgramKeyUpdate(.DeviceData.Address.ProgramKeyCollection)

                    'Grid of ProgramPageName dialogs
                    CheckPageNameUpdate(.DeviceData.Address.ProgramPageNameInf.ProgramPageNameList)

                    'Grid of Title dialogs
                    CheckSubjectUpdate(.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.SubjectSettingList, .DeviceData.DeviceAdminSetting.PermanentSetting, .DeviceDataB02.DeviceAdminSetting.PermanentSetting)

                    'Grid of Title dialogs
                    CheckContentUpdate(.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.ContentSettingList, .DeviceData.DeviceAdminSetting.PermanentSetting, .DeviceDataB02.DeviceAdminSetting.PermanentSetting)

                    'Grid of Prefix-Suffix  dialog
                    '   prefix
                    '   suffix
                    CheckPrefixSuffixUpdate(.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.PrefixSettingList, .DeviceData.DeviceAdminSetting.PermanentSetting.Scan.SuffixSettingList)

                End With


                'Update Address Node
                If IsAddressSettingError() Then
                    ' Node 7 has no flag of its own. Its state is only the combination of nodes 8
                    ' and 9 and the address TreeItem_ nodes.
                    SetNodeText(NodeType.OnError, 7)
                ElseIf IsAddressSettingEdited() Then
                    SetNodeText(NodeType.Edited, 7)
                Else
                    SetNodeText(NodeType.Normal, 7)
                End If
            Catch ex As Exception
            Finally
            End Try
        End Sub


        Private Function IsAddressSettingError() As Boolean
            If myIsErrorNode(8) OrElse _
                myIsErrorNode(9) OrElse _
                myIsErrorNode(TreeItem_ProgramKeySetting) OrElse _
                myIsErrorNode(TreeItem_PageNameSetting) OrElse _
                myIsErrorNode(TreeItem_TitleSetting) OrElse _
                myIsErrorNode(TreeItem_TextSetting) OrElse _
                myIsErrorNode(TreeItem_PrefixSetting) Then
                Return True
            End If
            Return False
        End Function

        Private Function IsAddressSettingEdited() As Boolean
            If myIsEditedNode(8) OrElse _
                myIsEditedNode(9) OrElse _
                myIsEditedNode(TreeItem_ProgramKeySetting) OrElse _
                myIsEditedNode(TreeItem_PageNameSetting) OrElse _
                myIsEditedNode(TreeItem_TitleSetting) OrElse _
                myIsEditedNode(TreeItem_TextSetting) OrElse _
                myIsEditedNode(TreeItem_PrefixSetting) Then
                Return True
            End If
            Return False
        End Function

        ''' <summary>
        ''' Both ErrorNoCheck and ErrorWithCheck count as errors; every other flag value returns
        ''' False.
        ''' </summary>
        Private Function IsAdminSettingError(ByVal enmEditFlag As Device.Common.CEnumDefine.EEditFlag) As Boolean
            Select Case enmEditFlag
                Case Device.Common.CEnumDefine.EEditFlag.OnError, _
                    Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return True
            End Select
            Return False
        End Function


        ''' <summary>
        ''' SetNo, SetOn and SetOff count as edited. Any other flag, the error values included,
        ''' returns False.
        ''' </summary>
        Private Function IsAdminSettingEdited(ByVal enmEditFlag As Device.Common.CEnumDefine.EEditFlag) As Boolean
            Select Case enmEditFlag
                Case Device.Common.CEnumDefine.EEditFlag.Modified, _
                    Device.Common.CEnumDefine.EEditFlag.Modified, _
                    Device.Common.CEnumDefine.EEditFlag.Modified
                    Return True
            End Select
            Return False
        End Function

        ''' <summary>
        ''' Check update of contact dialog for Tree of Address Book
        ''' </summary>
        Private Sub CheckAbbrUpdate(ByVal objAbbrCollection As Device.Address.CAbbrCollection)

            ' Item 8 is read by the same literal in IsAddressSettingError and
            ' IsAddressSettingEdited.
            Dim nodeId As Integer = 8
            If Utility.CAbbr.IsError(objAbbrCollection) Then
                ' Set node icon Invalid
                SetNodeText(NodeType.OnError, nodeId)
                myIsErrorNode(nodeId) = True
            ElseIf Utility.CAbbr.IsEdited(objAbbrCollection) Then
                ' Set node icon Edited.
                SetNodeText(NodeType.Edited, nodeId)
                myIsEditedNode(nodeId) = True
            Else
                ' Set node icon Default
                SetNodeText(NodeType.Normal, nodeId)
            End If

        End Sub

        ''' <summary>
        ''' Check update of Group dialog for Tree of Address Book
        ''' </summary>
        Private Sub CheckGroupAbbrUpdate(ByVal objGroupAbbrCollection As Device.Address.CGroupAbbrCollection)

            ' Item 9 is read by the same literal in IsAddressSettingError and
            ' IsAddressSettingEdited.
            Dim nodeId As Integer = 9
            If Utility.CGroupAbbr.IsError(objGroupAbbrCollection) Then
                ' Set node icon Invalid
                SetNodeText(NodeType.OnError, nodeId)
                myIsErrorNode(nodeId) = True
            ElseIf Utility.CGroupAbbr.IsEdited(objGroupAbbrCollection) Then
                ' Set node icon Edited.
                SetNodeText(NodeType.Edited, nodeId)
                myIsEditedNode(nodeId) = True
            Else
                ' Set node icon Default
                SetNodeText(NodeType.Normal, nodeId)
            End If
        End Sub

        ''' <summary>
        ''' Check update of ProgramKey dialog for Tree of Address Book
        ''' </summary>
        Private Sub CheckProgramKeyUpdate(ByVal objProgramKeyCollection As Device.Address.CProgramKeyCollection)

            Dim nodeId As Integer = TreeItem_ProgramKeySetting
            If Utility.CProgramKey.IsError(objProgramKeyCollection) Then
                ' Set node icon Invalid
                SetNodeText(NodeType.OnError, nodeId)
                myIsErrorNode(nodeId) = True
            ElseIf Utility.CProgramKey.IsEdited(objProgramKeyCollection) Then
                ' Set node icon Edited.
                SetNodeText(NodeType.Edited, nodeId)
                myIsEditedNode(nodeId) = True
            Else
                ' Set node icon Default
                SetNodeText(NodeType.Normal, nodeId)
            End If
        End Sub

        ''' <summary>
        ''' Check update of PageNameSetting dialog for Tree of Address Book
        ''' </summary>
        Private Sub CheckPageNameUpdate(ByVal objProgramPageNameList As Device.Address.Parameter.CProgramPageNameList)

            Dim nodeId As Integer = TreeItem_PageNameSetting
            If Utility.CSubjectContent.IsPageNameError(objProgramPageNameList) Then
                ' Set node icon Invalid
                SetNodeText(NodeType.OnError, nodeId)
                myIsErrorNode(nodeId) = True
            ElseIf Utility.CSubjectContent.IsPageNameEdited(objProgramPageNameList) Then
                ' Set node icon Edited.
                SetNodeText(NodeType.Edited, nodeId)
                myIsEditedNode(nodeId) = True
            Else
                ' Set node icon Default
                SetNodeText(NodeType.Normal, nodeId)
            End If
        End Sub

        ''' <summary>
        ''' Check update of Title dialog for Tree of Address Book
        ''' </summary>
        Private Sub CheckSubjectUpdate(ByVal objSubjectSettingList As Device.AdminSetting.Permanent.Parameter.CSubjectSettingCollection, ByVal objParmanentSetting As Device.AdminSetting.CDevicePermanentSetting, ByVal objOriginalParmanentSetting As Device.AdminSetting.CDevicePermanentSetting)

            Dim nodeId As Integer = TreeItem_TitleSetting

            ' Errors come from the subject list alone. Edited compares the whole current permanent
            ' setting with the one passed as original, which UpdateAddressTree takes from
            ' DeviceDataB02.
            If Utility.CSubjectContent.IsSubjectError(objSubjectSettingList) Then
                ' Set node icon Invalid
                SetNodeText(NodeType.OnError, nodeId)
                myIsErrorNode(nodeId) = True
            ElseIf Utility.CSubjectContent.IsSubjectEdited(objParmanentSetting, objOriginalParmanentSetting) Then
                ' Set node icon Edited.
                SetNodeText(NodeType.Edited, nodeId)
                myIsEditedNode(nodeId) = True
            Else
                ' Set node icon Default
                SetNodeText(NodeType.Normal, nodeId)
            End If

        End Sub

        ''' <summary>
        ''' Check update of Content dialog for Tree of Address Book
        ''' </summary>
        Private Sub CheckContentUpdate(ByVal objContentSettingList As Device.AdminSetting.Permanent.Parameter.CContentSettingCollection, ByVal objParmanentSetting As Device.AdminSetting.CDevicePermanentSetting, ByVal objOriginalParmanentSetting As Device.AdminSetting.CDevicePermanentSetting)
            Dim nodeId As Integer = TreeItem_TextSetting

            ' Same split as the subject check: the error check uses the list, and the Edited check
            ' compares the two permanent settings.
            If Utility.CSubjectContent.IsContentError(objContentSettingList) Then
                ' Set node icon Invalid
                SetNodeText(NodeType.OnError, nodeId)
                myIsErrorNode(nodeId) = True
            ElseIf Utility.CSubjectContent.IsContentEdited(objParmanentSetting, objOriginalParmanentSetting) Then
                ' Set node icon Edited.
                SetNodeText(NodeType.Edited, nodeId)
                myIsEditedNode(nodeId) = True
            Else
                ' Set node icon Default
                SetNodeText(NodeType.Normal, nodeId)
            End If

        End Sub

        ''' <summary>
        ''' Check update of Prefix-Suffix screen for Tree of Address Book
        ''' </summary>
        Private Sub CheckPrefixSuffixUpdate(ByVal objPrefixSettingCollection As Device.AdminSetting.Permanent.Parameter.CPrefixSettingCollection, ByVal objSuffixSettingCollection As Device.AdminSetting.Permanent.Parameter.CSuffixSettingCollection)

            Dim nodeId As Integer = TreeItem_PrefixSetting

            If Utility.CPrefixSuffix.IsPrefixError(objPrefixSettingCollection) Then
                ' Set node icon Invalid
                SetNodeText(NodeType.OnError, nodeId)
                myIsErrorNode(nodeId) = True
            ElseIf Utility.CPrefixSuffix.IsPrefixEdited(objPrefixSettingCollection) AndAlso Not Utility.CPrefixSuffix.IsSuffixError(objSuffixSettingCollection) Then
                ' Set node icon Edited.
                SetNodeText(NodeType.Edited, nodeId)
                myIsEditedNode(nodeId) = True

            ElseIf Utility.CPrefixSuffix.IsSuffixError(objSuffixSettingCollection) Then
                ' Set node icon Invalid
                SetNodeText(NodeType.OnError, nodeId)
                myIsErrorNode(nodeId) = True
            ElseIf Utility.CPrefixSuffix.IsSuffixEdited(objSuffixSettingCollection) Then
                ' Set node icon Edited.
                SetNodeText(NodeType.Edited, nodeId)
                myIsEditedNode(nodeId) = True
            Else
                ' Set node icon Default
                SetNodeText(NodeType.Normal, nodeId)
            End If

        End Sub

        Private Sub SetNodeText(ByVal enmNodeType As NodeType, ByVal intFunctionItem As Integer)

            Dim strResource As New System.Text.StringBuilder
            Dim newFont As Font = Nothing

            ' A missing node is skipped silently, with no label or font change.
            If FunctionNodeArray(intFunctionItem) Is Nothing = False Then

                strResource.Append(FunctionStringArray(intFunctionItem))

                With FunctionNodeArray(intFunctionItem)
                    Select Case enmNodeType
                        Case NodeType.Normal
                            ' Set Status such as Normal to Node
                            newFont = New Font(.NodeFont.Name, .NodeFont.Size, FontStyle.Regular)

                        Case NodeType.Edited
                            ' Set Status such as Edited to Node
                            strResource.Append("(")
                            strResource.Append(myEditedResource)
                            strResource.Append(")")
                            ' Appends as many spaces as the label already has, doubling its
                            ' length: "Users" plus "(Edited)" is 13 characters, then 13 spaces, 26
                            ' in all. The spaces trail the status; they do not sit between name
                            ' and status. A TreeView measures node text with the control's font,
                            ' so a bold NodeFont can be clipped, and the padding widens the
                            ' measured text.
                            strResource.Append(Space(Len(strResource.ToString))) 'Add white space between Func name and Edited status
                            newFont = New Font(.NodeFont.Name, .NodeFont.Size, FontStyle.Bold)

                        Case NodeType.OnError
                            'Set Status such as OnError to Node
                            strResource.Append("(")
                            strResource.Append(myErrorResource)
                            strResource.Append(")")
                            ' Same doubling as the Edited case: "Users(Error)" is 12 characters
                            ' and gets 12 spaces.
                            strResource.Append(Space(Len(strResource.ToString))) 'Add white space between Func name and Error status
                            newFont = New Font(.NodeFont.Name, .NodeFont.Size, FontStyle.Bold Or FontStyle.Italic)
                    End Select

                    If .NodeFont Is Nothing = False Then .NodeFont = newFont

                    .Text = strResource.ToString
                End With
            End If

        End Sub

        ''' <summary>
        ''' Check to support Send Group such as Scan, Fax
        ''' </summary>
        ''' <param name="strSendGroup"></param>
        ''' <param name="strSendMode"></param>
        ''' <param name="objDeviceInfo"></param>
        ''' <param name="objProgramKey"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsEnableSendMode(ByVal strSendGroup As String, ByVal strSendMode As String, ByVal objDeviceInfo As DataObjectV42.CDevice, Optional ByVal objProgramKey As DataObjectV42.Device.Address.CProgramKey = Nothing) As Boolean
            ' DoNotCare accepts every mode without looking at the device or the mode.
            If strSendGroup = "DoNotCare" Then
                Return True
            End If

            ' Any string not listed leaves the Select without a Return, so the Boolean default
            ' False comes back.
            Select Case strSendMode
                Case "Email"
                    Return IsSupportEmail(objDeviceInfo)
                Case "Ftp"
                    Return IsSupportFtp(objDeviceInfo, strSendGroup)
                Case "Smb"
                    Return IsSupportSmb(objDeviceInfo, strSendGroup)
                Case "Fax"
                    Return IsSupportFax(objDeviceInfo, strSendGroup)
                Case "Box"
                    Return IsSupportBox(objDeviceInfo)
                Case "Ifax"
                    Return IsSupportIfax(objDeviceInfo)
                Case "SipFax"
                    Return IsSupportSipFax(objDeviceInfo)
                Case "IPAddressFax"
                    Return IsSupportIPAddressFax(objDeviceInfo)
                Case "BoxFiery"
                    Return IsSupportBoxFiery(objDeviceInfo)
                Case "BoxBody"
                    Return IsSupportBoxBody(objDeviceInfo)
                Case "None"
                    Return True
                Case "Abbr"
                    ' objProgramKey is passed on only for Abbr and GroupAbbr; the other modes
                    ' ignore it.
                    Return IsSupportAbbr(objProgramKey, objDeviceInfo)
                Case "GroupAbbr"
                    Return IsSupportGroup(objProgramKey, objDeviceInfo)
                Case "WebDav"
                    Return IsSupportWebDAV(objDeviceInfo)

            End Select
        End Function

        Public Function IsEnableSendGroup(ByVal objDeviceInfo As CDevice, ByVal strSendGroup As String) As Boolean
            ' There is no Try here, unlike the IsSupport functions, so a Nothing in the device
            ' chain reaches the caller. Groups other than Scan and Fax return the Boolean default
            ' False.
            Select Case strSendGroup
                Case "Scan"
                    With objDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction
                        Return .IsSupportScan
                    End With
                Case "Fax"
                    With objDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction
                        ' Fax counts as enabled either with fax support or with the prefix/suffix
                        ' system connection.
                        Return (.IsSupportFax OrElse objDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SystemConnection.IsPrefixSuffix)
                    End With
            End Select
        End Function

        ''' <summary>
        ''' Check to support AddressType Email
        ''' </summary>
        ''' <param name="objDeviceInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsSupportEmail(ByVal objDeviceInfo As CDevice) As Boolean
            Try
                ' The empty With block still evaluates the whole member chain. A Nothing anywhere
                ' from objDeviceInfo down to SupportFunction throws, and the Catch returns False.
                ' Any device with that chain in place gets True.
                With objDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction
                End With
                Return True
            Catch ex As Exception
                Return False
            Finally
            End Try
        End Function

        ''' <summary>
        ''' Check to support AddressType Ftp
        ''' </summary>
        ''' <param name="objDeviceInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsSupportFtp(ByVal objDeviceInfo As CDevice, ByVal strSendGroup As String) As Boolean
            Try
                With objDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction
                    ' A Fax group never allows FTP. Any other group, the empty one included,
                    ' follows scan support.
                    If strSendGroup = "Fax" Then
                        Return False
                    Else
                        Return .IsSupportScan
                    End If
                End With
            Catch ex As Exception
                Return False
            Finally
            End Try
        End Function

        Public Function IsSupportWebDAV(ByVal objDeviceInfo As CDevice) As Boolean
            Try
                ' Returns True for every device.
                Return True
            Catch ex As Exception
                Return False
            Finally
            End Try
        End Function


        ''' <summary>
        ''' Check to support AddressType SMB
        ''' </summary>
        ''' <param name="objDeviceInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsSupportSmb(ByVal objDeviceInfo As CDevice, ByVal strSendGroup As String) As Boolean
            Try
                With objDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction
                    ' As with FTP, a Fax group never allows SMB, and other groups follow scan
                    ' support.
                    If strSendGroup = "Fax" Then
                        Return False
                    Else
                        Return .IsSupportScan
                    End If
                End With
            Catch ex As Exception
                Return False
            Finally
            End Try
        End Function

        ''' <summary>
        ''' Check to support AddressType Fax
        ''' </summary>
        ''' <param name="objDeviceInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsSupportFax(ByVal objDeviceInfo As CDevice, ByVal strSendGroup As String) As Boolean
            Try
                ' Only an empty group qualifies; any named group, Fax included, returns False. In
                ' Visual Basic, Nothing also compares equal to "".
                If strSendGroup = "" Then
                    With objDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction
                        If .IsSupportFax = False Then
                            ' Without fax support, the answer falls to IsSupportPrefixSuffix.
                            Return IsSupportPrefixSuffix(objDeviceInfo)

                        Else
                            Return True
                        End If
                    End With
                Else
                    Return False
                End If

            Catch ex As Exception
                Return False
            Finally
            End Try
        End Function

        ''' <summary>
        ''' Check to support AddressType Fax 2nd line ( SuperG3)
        ''' </summary>
        ''' <param name="objDeviceInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsSupportFax2nd(ByVal objDeviceInfo As CDevice, ByVal strSendGroup As String) As Boolean
            Try
                ' Only an empty or Nothing group is checked against IsSupportFax2nd; any named
                ' group returns False.
                If strSendGroup = "" Then
                    With objDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction
                        Return .IsSupportFax2nd
                    End With
                Else
                    Return False
                End If

            Catch ex As Exception
                Return False
            Finally
            End Try
        End Function


        ''' <summary>
        ''' Check to support AddressType Box
        ''' </summary>
        ''' <param name="objDeviceInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsSupportBox(ByVal objDeviceInfo As CDevice) As Boolean
            Try
                ' Returns True for every device.
                Return True

            Catch ex As Exception
                Return False
            Finally
            End Try
        End Function

        ''' <summary>
        ''' Check to support AddressType Box-Body
        ''' </summary>
        ''' <param name="objDeviceInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsSupportBoxBody(ByVal objDeviceInfo As CDevice) As Boolean
            Try
                ' Returns False for every device.
                Return False

            Catch ex As Exception
                Return False
            Finally
            End Try
        End Function

        ''' <summary>
        ''' Check to support AddressType Fiery
        ''' </summary>
        ''' <param name="objDeviceInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsSupportBoxFiery(ByVal objDeviceInfo As CDevice) As Boolean
            Try
                ' Returns False for every device.
                Return False
            Catch ex As Exception
                Return False
            Finally
            End Try
        End Function


#End Region
#End Region

    End Class
End Namespace
