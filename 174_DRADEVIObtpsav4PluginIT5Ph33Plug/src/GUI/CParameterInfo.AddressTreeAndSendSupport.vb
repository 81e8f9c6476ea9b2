' Marks each function node in the parameter tree as normal, edited or in error, and answers
' whether a device allows a given send group, send mode or authentication setup. Each
' Check...Update method picks a node index and asks a Utility helper whether that area has errors
' or edits. It passes the answer to SetNodeText, which rewrites the node's label and font, and
' records the state in myIsErrorNode or myIsEditedNode. IsEnableSendMode hands a mode name to one
' IsSupport... function. Its Abbr and GroupAbbr cases call back into IsEnableSendMode for the
' modes stored in address book entries. Most support checks wrap their reads in Try, so a missing
' object or a bad number gives False rather than an exception.
Imports System.Text
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Utility.CConst
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.GUI.Main
Imports DRADEVIO.bt.psa.v4.DataObjectV67
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting

Namespace GUI
    Partial Public Class CParameterInfo

#Region "Privete Member"

        ''' <summary>
        ''' Returns True only when the flag is EEditFlag.Modified; every other flag value, including
        ''' the enum default, gives False.
        ''' </summary>
        Private Function IsAdminSettingEdited(ByVal enmEditFlag As DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag) As Boolean
            Select Case enmEditFlag
                Case EEditFlag.Modified, EEditFlag.Modified, EEditFlag.Modified
                    IsAdminSettingEdited = True
                Case Else
                    IsAdminSettingEdited = False
            End Select
        End Function
#End Region

#Region "Public Function"
        ''' <summary>
        ''' Check Abbr Status and Update Information
        ''' </summary>
        ''' <param name="objAbbrCollection">AbbrCollection</param>
        ''' <remarks>
        ''' [Notice] 
        ''' </remarks>
        Private Sub CheckAbbrUpdate(ByVal objAbbrCollection As CAbbrCollection)
            ' Node 8 holds the abbreviation entries. An error result wins over an edited one, so a
            ' collection that is both in error and edited shows only the error mark and sets only
            ' myIsErrorNode. The Normal branch leaves both flag arrays as they were.
            Dim intNodeIndex As Integer = 8
            If Utility.CAbbr.IsError(objAbbrCollection) Then
                SetNodeText(NodeType.OnError, intNodeIndex)
                myIsErrorNode(intNodeIndex) = True
            ElseIf Utility.CAbbr.IsEdited(objAbbrCollection) Then
                SetNodeText(NodeType.Edited, intNodeIndex)
                myIsEditedNode(intNodeIndex) = True
            Else
                SetNodeText(NodeType.Normal, intNodeIndex)
            End If
        End Sub

        ''' <summary>
        ''' Check GroupAbbr Status and Update Information
        ''' </summary>
        ''' <param name="objGroupAbbrCollection">GroupAbbrCollectionList</param>
        ''' <remarks>
        ''' [Notice] 
        ''' </remarks>
        Private Sub CheckGroupAbbrUpdate(ByVal objGroupAbbrCollection As CGroupAbbrCollection)
            ' Node 9 holds the group abbreviations and follows the same order as CheckAbbrUpdate:
            ' error first, then edited, otherwise normal text with the flags left untouched.
            Dim intNodeIndex As Integer = 9
            If Utility.CGroupAbbr.IsError(objGroupAbbrCollection) Then
                SetNodeText(NodeType.OnError, intNodeIndex)
                myIsErrorNode(intNodeIndex) = True
            ElseIf Utility.CGroupAbbr.IsEdited(objGroupAbbrCollection) Then
                SetNodeText(NodeType.Edited, intNodeIndex)
                myIsEditedNode(intNodeIndex) = True
            Else
                SetNodeText(NodeType.Normal, intNodeIndex)
            End If
        End Sub


        ''' <summary>
        ''' Check ProgramKey Status and Update Information
        ''' </summary>
        ''' <param name="objProgramKeyCollection">ProgramKeyCollection</param>
        ''' <remarks>
        ''' [Notice] 
        ''' </remarks>
        Private Sub CheckProgramKeyUpdate(ByVal objProgramKeyCollection As CProgramKeyCollection)
            ' Same three-way check for the program key node, with the index taken from the
            ' TreeItem_ProgramKeySetting constant rather than a literal.
            Dim intNodeIndex As Integer = TreeItem_ProgramKeySetting
            If Utility.CProgramKey.IsError(objProgramKeyCollection) Then
                SetNodeText(NodeType.OnError, intNodeIndex)
                myIsErrorNode(intNodeIndex) = True
            ElseIf Utility.CProgramKey.IsEdited(objProgramKeyCollection) Then
                SetNodeText(NodeType.Edited, intNodeIndex)
                myIsEditedNode(intNodeIndex) = True
            Else
                SetNodeText(NodeType.Normal, intNodeIndex)
            End If
        End Sub

        ''' <summary>
        ''' Check Program Status and Update Information
        ''' </summary>
        ''' <param name="objProgramPageNameList">ProgramPageNameListCollection</param>
        ''' <remarks>
        ''' [Notice] 
        ''' </remarks>
        Private Sub CheckPageNameUpdate(ByVal objProgramPageNameList As CProgramPageNameList)
            Dim intNodeIndex As Integer = TreeItem_PageNameSetting
            ' The error test and the edited test both go through the CSubjectContent page-name
            ' helpers on the same list.
            If Utility.CSubjectContent.IsPageNameError(objProgramPageNameList) Then
                SetNodeText(NodeType.OnError, intNodeIndex)
                myIsErrorNode(intNodeIndex) = True
            ElseIf Utility.CSubjectContent.IsPageNameEdited(objProgramPageNameList) Then
                SetNodeText(NodeType.Edited, intNodeIndex)
                myIsEditedNode(intNodeIndex) = True
            Else
                SetNodeText(NodeType.Normal, intNodeIndex)
            End If
        End Sub

        ''' <summary>
        ''' Check Subject Status and Update Information
        ''' </summary>
        ''' <param name="objSubjectSettingList">Subject Cabbenate</param>
        ''' <remarks>
        ''' [Notice] 
        ''' </remarks>
        Private Sub CheckSubjectUpdate(ByVal objSubjectSettingList As CSubjectSettingCollection, _
        ByVal objParmanentSetting As CDevicePermanentSetting, ByVal objOriginalParmanentSetting As CDevicePermanentSetting)
            Dim intNodeIndex As Integer = TreeItem_TitleSetting
            ' Errors are judged from the subject list itself, while edits are judged by comparing
            ' the current permanent setting with the original one. Both settings must therefore
            ' belong to the same device for the edited mark to mean anything.
            If Utility.CSubjectContent.IsSubjectError(objSubjectSettingList) Then
                SetNodeText(NodeType.OnError, intNodeIndex)
                myIsErrorNode(intNodeIndex) = True
            ElseIf Utility.CSubjectContent.IsSubjectEdited(objParmanentSetting, objOriginalParmanentSetting) Then
                SetNodeText(NodeType.Edited, intNodeIndex)
                myIsEditedNode(intNodeIndex) = True
            Else
                SetNodeText(NodeType.Normal, intNodeIndex)
            End If
        End Sub

        ''' <summary>
        ''' Check Content Status and Update Information
        ''' </summary>
        ''' <param name="objContentSettingList">Content Cabbenate</param>
        ''' <remarks>
        ''' [Notice] 
        ''' </remarks>
        Private Sub CheckContentUpdate(ByVal objContentSettingList As CContentSettingCollection, _
        ByVal objParmanentSetting As CDevicePermanentSetting, ByVal objOriginalParmanentSetting As CDevicePermanentSetting)
            Dim intNodeIndex As Integer = TreeItem_TextSetting
            ' Mirrors CheckSubjectUpdate for the content node: the error comes from the content
            ' list, and the edit from comparing the current and original permanent settings.
            If Utility.CSubjectContent.IsContentError(objContentSettingList) Then
                SetNodeText(NodeType.OnError, intNodeIndex)
                myIsErrorNode(intNodeIndex) = True
            ElseIf Utility.CSubjectContent.IsContentEdited(objParmanentSetting, objOriginalParmanentSetting) Then
                SetNodeText(NodeType.Edited, intNodeIndex)
                myIsEditedNode(intNodeIndex) = True
            Else
                SetNodeText(NodeType.Normal, intNodeIndex)
            End If
        End Sub

        ''' <summary>
        ''' Check Prefix Status and Update Information
        ''' </summary>
        ''' <param name="objPrefixSettingCollection">Prefix Collection</param>
        ''' <param name="objSuffixSettingCollection">Suffix Collection</param>
        ''' <remarks>
        ''' [Notice] 
        ''' </remarks>
        Private Sub CheckPrefixSuffixUpdate(ByVal objPrefixSettingCollection As CPrefixSettingCollection, _
        ByVal objSuffixSettingCollection As CSuffixSettingCollection)
            ' Prefix and suffix share one node. The tests run in the order prefix error, prefix
            ' edited, suffix error, suffix edited, and the first hit decides. For example, an
            ' edited prefix with a suffix in error shows Edited and leaves myIsErrorNode unset for
            ' this node.
            Dim intNodeIndex As Integer = TreeItem_PrefixSetting
            If Utility.CPrefixSuffix.IsPrefixError(objPrefixSettingCollection) Then
                SetNodeText(NodeType.OnError, intNodeIndex)
                myIsErrorNode(intNodeIndex) = True
            ElseIf Utility.CPrefixSuffix.IsPrefixEdited(objPrefixSettingCollection) Then
                SetNodeText(NodeType.Edited, intNodeIndex)
                myIsEditedNode(intNodeIndex) = True
            ElseIf Utility.CPrefixSuffix.IsSuffixError(objSuffixSettingCollection) Then
                SetNodeText(NodeType.OnError, intNodeIndex)
                myIsErrorNode(intNodeIndex) = True
            ElseIf Utility.CPrefixSuffix.IsSuffixEdited(objSuffixSettingCollection) Then
                SetNodeText(NodeType.Edited, intNodeIndex)
                myIsEditedNode(intNodeIndex) = True
            Else
                SetNodeText(NodeType.Normal, intNodeIndex)
            End If
        End Sub

        ''' <summary>
        ''' Set Node Characters
        ''' </summary>
        ''' <param name="enmNodeType">Node Type</param>
        ''' <remarks>
        ''' [Notice] 
        ''' </remarks>
        Private Sub SetNodeText(ByVal enmNodeType As NodeType, ByVal intFunctionItem As Integer)
            ' The label starts from the base string in FunctionStringArray at the same index, so
            ' FunctionNodeArray and FunctionStringArray must stay aligned index by index.
            Dim strText As StringBuilder = New StringBuilder
            Dim objFont As Font = Nothing
            Dim objTreeNode As TreeNode
            ' A slot with no tree node is skipped entirely: no text, font or flag changes here.
            If FunctionNodeArray(intFunctionItem) IsNot Nothing Then
                strText.Append(FunctionStringArray(intFunctionItem))
                objTreeNode = FunctionNodeArray(intFunctionItem)
                Select Case enmNodeType
                    Case NodeType.Normal
                        ' The Normal state shows the bare label in regular style and keeps the
                        ' node's current font family and size.
                        objFont = New Font(objTreeNode.NodeFont.Name, objTreeNode.NodeFont.Size, FontStyle.Regular)
                    Case NodeType.Edited
                        strText.Append("(")
                        strText.Append(Me.myEditedResource)
                        strText.Append(")")
                        ' Pads with as many spaces as the label already holds, doubling its
                        ' length. For a base of "Abbr" and a resource of "Edited", "Abbr(Edited)"
                        ' is 12 characters, so 12 spaces follow and the final text is 24
                        ' characters.
                        strText.Append(Space(Len(strText.ToString)))
                        objFont = New Font(objTreeNode.NodeFont.Name, objTreeNode.NodeFont.Size, FontStyle.Bold)
                    Case NodeType.OnError
                        strText.Append("(")
                        strText.Append(Me.myErrorResource)
                        strText.Append(")")
                        strText.Append(Space(Len(strText.ToString)))
                        ' Errors are shown bold and italic and edits only bold, so the two states
                        ' differ in style as well as in the bracketed resource text.
                        objFont = New Font(objTreeNode.NodeFont.Name, objTreeNode.NodeFont.Size, FontStyle.Bold Or FontStyle.Italic)
                End Select
                ' The new font is applied only when the node already carries its own font; the
                ' text on the next line is set either way.
                If objTreeNode.NodeFont IsNot Nothing Then
                    objTreeNode.NodeFont = objFont
                End If
                objTreeNode.Text = strText.ToString
                objTreeNode = Nothing
            End If
        End Sub

        ''' <summary>
        ''' Check whether the SendMode is enabled
        ''' </summary>
        ''' <remarks>
        ''' [Notice] 
        ''' </remarks>
        Public Function IsEnableSendMode(ByVal strSendGroup As String, ByVal strSendMode As String, ByVal objDeviceInfo As CDevice, Optional ByVal objProgramKey As CProgramKey = Nothing) As Boolean
            ' A "DoNotCare" send group accepts every mode before the mode is even looked at.
            Select Case strSendGroup
                Case "DoNotCare" : Return True ' FIX CR-00579-001
            End Select

            ' Mode names must match exactly, including case. A name not listed falls out of the
            ' Select, and the function returns False, the Boolean default. The send group is
            ' passed on only to the Ftp, Smb and Fax checks. Abbr and GroupAbbr need
            ' objProgramKey, which defaults to Nothing.
            Select Case strSendMode
                Case "Email" : Return IsSupportEmail(objDeviceInfo)
                Case "Ftp" : Return IsSupportFtp(objDeviceInfo, strSendGroup)
                Case "Smb" : Return IsSupportSmb(objDeviceInfo, strSendGroup)
                Case "Fax" : Return IsSupportFax(objDeviceInfo, strSendGroup)
                Case "Box" : Return IsSupportBox(objDeviceInfo)
                Case "Ifax" : Return IsSupportIfax(objDeviceInfo)
                Case "SipFax" : Return IsSupportSipFax(objDeviceInfo)
                Case "IPAddressFax" : Return IsSupportIPAddressFax(objDeviceInfo)
                Case "BoxFiery" : Return IsSupportBoxFiery(objDeviceInfo)
                Case "BoxBody" : Return IsSupportBoxBody(objDeviceInfo)
                Case "None" : Return True
                Case "Abbr" : Return IsSupportAbbr(objProgramKey, objDeviceInfo)
                Case "GroupAbbr"
                    Return IsSupportGroup(objProgramKey, objDeviceInfo)
                Case "WebDav"
                    Return IsSupportWebDAV(objDeviceInfo)
            End Select
        End Function

        ''' <summary>
        ''' Check whether the SendGroup is enabled
        ''' </summary>
        ''' <remarks>
        ''' [Notice] 
        ''' </remarks>
        Public Function IsEnableSendGroup(ByVal objDeviceInfo As CDevice, ByVal strSendGroup As String) As Boolean
            ' Only "Scan" and "Fax" are recognised; any other group name, including an empty
            ' string, returns False by default. Fax is allowed when the device supports fax or its
            ' system connection has prefix/suffix enabled.
            Select Case strSendGroup
                Case "Scan"
                    Return objDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportScan
                Case "Fax"
                    Return objDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportFax OrElse _
                            objDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SystemConnection.IsPrefixSuffix
            End Select
        End Function

        Public Function IsSupportEmail(ByVal objDeviceInfo As CDevice) As Boolean
            Try
                ' The With line evaluates the whole property chain, so a missing device, admin
                ' setting or detail object throws and is caught. Otherwise email is reported as
                ' supported, whatever the support flags say.
                With objDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction
                    Return True
                End With
            Catch ex As Exception
                Return False
            Finally

            End Try
        End Function

        Public Function IsSupportFtp(ByVal objDeviceInfo As CDevice, ByVal strSendGroup As String) As Boolean
            Try
                ' FTP is refused in the "Fax" group; in any other group it follows the device's
                ' scan support.
                If strSendGroup = "Fax" Then Return False
                Return objDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportScan
            Catch ex As Exception
                Return False
            End Try
        End Function

        Public Function IsSupportWebDAV(ByVal objDeviceInfo As CDevice) As Boolean
            Try
                ' WebDAV is reported as supported for every device, whatever objDeviceInfo holds.
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        Public Function IsSupportSmb(ByVal objDeviceInfo As CDevice, ByVal strSendGroup As String) As Boolean
            Try
                ' Same rule as IsSupportFtp: refused in the "Fax" group, otherwise the scan
                ' support flag decides.
                If strSendGroup = "Fax" Then Return False
                Return objDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportScan
            Catch ex As Exception
                Return False
            End Try
        End Function

        Public Function IsSupportFax(ByVal objDeviceInfo As CDevice, ByVal strSendGroup As String) As Boolean
            Try
                ' Only an empty send group can allow fax, and that is what IsSupportAbbr and
                ' IsSupportGroup pass. A device without fax support may still qualify through
                ' IsSupportPrefixSuffix. Any other group gives False, so IsEnableSendMode("Fax",
                ' "Fax", device) ends here with False.
                If strSendGroup = "" Then
                    'Support Fax
                    If objDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportFax = False Then
                        Return IsSupportPrefixSuffix(objDeviceInfo)
                    End If
                    Return True
                Else
                    Return False
                End If
            Catch ex As Exception
                Return False
            End Try
        End Function

        Public Function IsSupportFax2nd(ByVal objDeviceInfo As CDevice, ByVal strSendGroup As String) As Boolean
            Try
                ' The second fax line follows the same empty-group rule but reads IsSupportFax2nd
                ' directly, with no prefix/suffix fallback.
                If strSendGroup = "" Then
                    Return objDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportFax2nd
                Else
                    Return False
                End If
            Catch ex As Exception
                Return False
            End Try
        End Function

        Public Function IsSupportBox(ByVal objDeviceInfo As CDevice) As Boolean
            Try
                ' Box is reported as supported for every device.
                Return True 'CR-00688-001 MFP support EDocBox.
            Catch ex As Exception
                Return False
            End Try
        End Function

        Public Function IsHddInstalled(ByVal objDeviceInfo As CDevice) As Boolean
            Try
                Dim objDetailInfo As DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.CDeviceDetailInfo
                ' Reads the HDD installed flag from the loading options; any missing link in the
                ' chain gives False.
                objDetailInfo = objDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo
                Return objDetailInfo.LoadingOption.Hdd.IsInstalled
            Catch ex As Exception
                Return False
            End Try
        End Function

        Public Function IsSupportBoxBody(ByVal objDeviceInfo As CDevice) As Boolean
            Try
                ' BoxBody and BoxFiery are always reported as unsupported, so IsEnableSendMode
                ' rejects both modes unless the group is "DoNotCare".
                Return False
            Catch ex As Exception
                Return False
            End Try
        End Function

        Public Function IsSupportBoxFiery(ByVal objDeviceInfo As CDevice) As Boolean
            Try

                Return False
            Catch ex As Exception
                Return False
            End Try
        End Function

        Public Function IsSupportIfax(ByVal objDeviceInfo As CDevice) As Boolean
            Try
                ' Internet fax follows the device's IsSupportIfax flag alone.
                Return objDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportIfax
            Catch ex As Exception
                Return False
            End Try
        End Function

        Public Function IsSupportSipFax(ByVal objDeviceInfo As CDevice) As Boolean
            Try
                With objDeviceInfo.DeviceData.DeviceAdminSetting
                    ' SIP fax needs three things: fax support, SIP adapter support, and a network
                    ' fax type of exactly "SipFax". Failing any one of them gives False.
                    If .DeviceDetailInfo.SupportFunction.IsSupportFax AndAlso _
                    .DeviceDetailInfo.SupportFunction.IsSupportSipAdapter Then
                        If .PermanentSetting.NetworkFaxPermanentInf.NetworkFaxSetting.TypeInfo = "SipFax" Then
                            Return True
                        Else
                            Return False
                        End If
                    Else
                        Return False
                    End If
                End With
            Catch ex As Exception
                Return False
            End Try
        End Function

        Public Function IsSupportIPAddressFax(ByVal objDeviceInfo As CDevice) As Boolean
            Try
                With objDeviceInfo.DeviceData.DeviceAdminSetting
                    ' Unlike SIP fax, IP address fax needs no SIP adapter: fax support plus a
                    ' network fax type of exactly "IPAddressFax" is enough.
                    If .DeviceDetailInfo.SupportFunction.IsSupportFax Then
                        If .PermanentSetting.NetworkFaxPermanentInf.NetworkFaxSetting.TypeInfo = "IPAddressFax" Then
                            Return True
                        Else
                            Return False
                        End If
                    Else
                        Return False
                    End If
                End With
            Catch ex As Exception
                Return False
            End Try
        End Function

        Public Function IsSupportAbbr(ByVal objProgramKey As CProgramKey, _
                                      ByVal objDeviceInfo As CDevice) As Boolean
            Try
                Dim objAbbr As CAbbr
                Dim strAbbrNo As String
                ' Abbreviation numbers are 1-based strings, so "5" selects index 4 of
                ' AbbrCollection. A non-numeric number, "0", or a number past the end makes CInt
                ' or the indexer throw, and the Catch turns that into False. A missing program key
                ' has the same result.
                strAbbrNo = objProgramKey.SendConfiguration.AddressInfo.AbbrNo
                objAbbr = objDeviceInfo.DeviceData.Address.AbbrCollection(CInt(strAbbrNo) - 1)

                ' The entry's own send mode is checked with an empty send group and no program
                ' key. An entry whose mode is "Abbr" or "GroupAbbr" therefore hits a null
                ' reference on the program key and yields False. An entry whose mode is "Fax" is
                ' judged by the device's fax support.
                If IsEnableSendMode(String.Empty, objAbbr.SendConfiguration.AddressInfo.SendMode, objDeviceInfo) Then
                    Return True
                End If

                objAbbr = Nothing

                Return False
            Catch ex As Exception
                Return False
            End Try
        End Function

        Public Function IsSupportGroup(ByVal objProgramKey As CProgramKey, _
                                      ByVal objDeviceInfo As CDevice) As Boolean
            Try

                Dim objGroupAbbr As CGroupAbbr
                Dim strGroupAbbrNo As String
                Dim strAbbrNo As String

                ' Group numbers are 1-based like abbreviation numbers, so "3" selects index 2 of
                ' GroupAbbrCollection.
                strGroupAbbrNo = objProgramKey.SendConfiguration.AddressInfo.GroupAbbrNo
                objGroupAbbr = objDeviceInfo.DeviceData.Address.GroupAbbrCollection(CInt(strGroupAbbrNo) - 1)

                ' should check the send mode of every abbreavation
                ' if one of the sendmode can be executed, the send group is allowed to be executed
                For Each strAbbrNo In objGroupAbbr.AbbrNoList
                    ' The group is allowed as soon as one member's send mode passes. An empty
                    ' AbbrNoList, or all members failing, gives False. A bad member number throws
                    ' into the Catch and also gives False, even if a later member would have
                    ' passed.
                    If IsEnableSendMode(String.Empty, objDeviceInfo.DeviceData.Address.AbbrCollection(CInt(strAbbrNo) - 1).SendConfiguration.AddressInfo.SendMode, objDeviceInfo) Then
                        Return True
                    End If
                Next

                objGroupAbbr = Nothing
                Return False
            Catch ex As Exception
                Return False
            End Try
        End Function

        Public Function IsTrackTypePassword(ByVal objDeviceInfo As CDevice) As Boolean
            ' True only for the TrackPasswordOnly simple mode. Unlike the support checks this has
            ' no Try, so a missing authentication object throws to the caller; the same holds for
            ' the other auth and track checks below.
            If objDeviceInfo.DeviceData.Authentication.AuthSetting.SimpleAuthenticateMode = DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackPasswordOnly Then
                Return True
            Else
                Return False
            End If
        End Function

        Public Function IsAuthTypeServer(ByVal objDeviceInfo As CDevice, ByVal bFlg As Boolean) As Boolean
            ' "Server" always counts as server authentication, and "DeviceAndServer" counts only
            ' when bFlg is True. Any other type, or a different casing, gives False.
            If objDeviceInfo.DeviceData.Authentication.AuthSetting.AuthMode.AuthType = "Server" Then
                Return True
            ElseIf objDeviceInfo.DeviceData.Authentication.AuthSetting.AuthMode.AuthType = "DeviceAndServer" Then
                If bFlg Then
                    Return True
                Else
                    Return False
                End If
            Else
                Return False
            End If
        End Function

        Public Function IsAuthTypeServerWithDefaultAuthType(ByVal objDeviceInfo As CDevice) As Boolean
            ' For "DeviceAndServer" the default type decides: only a default of exactly "Device"
            ' gives False, so an empty or any other default gives True.
            If objDeviceInfo.DeviceData.Authentication.AuthSetting.AuthMode.AuthType = "Server" Then
                Return True
            ElseIf objDeviceInfo.DeviceData.Authentication.AuthSetting.AuthMode.AuthType = "DeviceAndServer" Then
                If objDeviceInfo.DeviceData.Authentication.AuthSetting.AuthMode.DefaultAuthType = "Device" Then
                    Return False
                Else
                    Return True
                End If
            Else
                Return False
            End If
        End Function

        Public Function IsAuthTypeDeviceAndServer(ByVal objDeviceInfo As CDevice, ByRef strDefault As String) As Boolean
            ' strDefault is written only when the type is "DeviceAndServer"; when the function
            ' returns False, the caller's variable keeps whatever it held.
            If objDeviceInfo.DeviceData.Authentication.AuthSetting.AuthMode.AuthType = "DeviceAndServer" Then
                strDefault = objDeviceInfo.DeviceData.Authentication.AuthSetting.AuthMode.DefaultAuthType
                Return True
            Else
                Return False
            End If
        End Function

        Public Function IsTrackOnWith(ByVal objDeviceInfo As CDevice) As Boolean
            ' True only for the exact track type "OnWithUserAuthentication".
            If objDeviceInfo.DeviceData.Authentication.AuthSetting.TrackMode.TrackType = "OnWithUserAuthentication" Then
                Return True
            Else
                Return False
            End If
        End Function

        Public Sub SetEnabledWriteButton(ByVal blnEnabled As Boolean)
            ' Keeps the write button and the device view's write menu item in the same enabled
            ' state. Both must exist before this is called, since each is accessed directly.
            Me.myWriteButton.Enabled = blnEnabled
            Me.myFDeviceView.mnuWriteToDevice.Enabled = blnEnabled
        End Sub

#End Region

    End Class
End Namespace
