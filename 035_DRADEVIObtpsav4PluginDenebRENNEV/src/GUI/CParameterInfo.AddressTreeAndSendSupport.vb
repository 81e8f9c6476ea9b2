' Keeps the address-related nodes of the parameter tree in step with the device data, and decides
' which send modes and send groups a device can use. UpdateAddressTree runs seven section checks.
' Each check rates its section as error, edited or normal, restyles that section's node through
' SetNodeText, and raises a flag in myIsErrorNode or myIsEditedNode; the parent node at index 7
' then reads those flags, so the children must be checked before the parent. SetNodeText builds
' the node text from FunctionStringArray plus a marker and picks the font style. The
' IsEnableSendMode pair maps a send-mode string to the IsSupport functions, and the VLAN
' address-book checks call back into the VLAN dispatcher for each address-book entry they
' reference.
Option Strict Off
Option Explicit On
Imports System.Text

Imports DRADEVIO.bt.psa.v4.DataObjectV71
Imports DRADEVIO.bt.psa.v4.DataObjectInterface

Namespace GUI


    Partial Public Class CParameterInfo

#Region "Address Update Check"
        ''' <summary>
        ''' Address Setting の更新チェック
        ''' </summary>
        ''' <param name="objDevice"></param>
        ''' <remarks></remarks>
        Private Sub UpdateAddressTree(ByVal objDevice As CDevice)
            ' Any exception from the checks below is swallowed. For example, if DeviceDataB02 is
            ' Nothing, the subject check throws, the content and prefix/suffix checks never run,
            ' and the parent node at index 7 keeps whatever text it had before.
            Try
                ' All seven checks run with non-VLAN indices and must finish before the parent
                ' decision that follows, because IsAddressSettingError and IsAddressSettingEdited
                ' read the flags these checks raise. The checks only ever write True, so a Normal
                ' result leaves a flag as it was. An error in any one section outranks edits
                ' elsewhere: one bad section plus two edited ones still marks index 7 as OnError.
                With objDevice

                    ' Abbr Setting の更新チェック
                    Me.CheckAbbrUpdate(.DeviceData.Address.AbbrCollection, False)

                    ' GroupAbbr Setting の更新チェック
                    Me.CheckGroupAbbrUpdate(.DeviceData.Address.GroupAbbrCollection, False)

                    ' ProgramKey Setting の更新チェック
                    Me.CheckProgramKeyUpdate(.DeviceData.Address.ProgramKeyCollection, False)

                    ' Program Page Name Setting の更新チェック
                    Me.CheckPageNameUpdate(.DeviceData.Address.ProgramPageNameInf.ProgramPageNameList)

                    ' Subject Setting の更新チェック
                    Me.CheckSubjectUpdate(.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.SubjectSettingList, _
                                          .DeviceData.DeviceAdminSetting.PermanentSetting, _
                                          .DeviceDataB02.DeviceAdminSetting.PermanentSetting)

                    ' Content Setting の更新チェック
                    Me.CheckContentUpdate(.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.ContentSettingList, _
                                          .DeviceData.DeviceAdminSetting.PermanentSetting, _
                                          .DeviceDataB02.DeviceAdminSetting.PermanentSetting)

                    ' Prefix/Suffix Setting の更新チェック
                    Me.CheckPrefixSuffixUpdate(.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.PrefixSettingList, _
                                               .DeviceData.DeviceAdminSetting.PermanentSetting.Scan.SuffixSettingList)
                End With

                ' Update해야 할 Node가 InvalidNode이면...
                If Me.IsAddressSettingError() = True Then
                    ' Node의 Textを書き換える.
                    Me.SetNodeText(NodeType.OnError, 7)
                ElseIf Me.IsAddressSettingEdited() = True Then
                    ' Node의 Textを書き換える.
                    Me.SetNodeText(NodeType.Edited, 7)
                Else
                    ' Node의 Textを書き換える.
                    Me.SetNodeText(NodeType.Normal, 7)
                End If

            Catch ex As Exception

            End Try
        End Sub

        ''' <summary>
        ''' Reports whether any of the seven address sections has its error flag raised. The indices
        ''' match the ones the non-VLAN checks write, so a section added to UpdateAddressTree also
        ''' needs its index added here and in IsAddressSettingEdited.
        ''' </summary>
        Private Function IsAddressSettingError() As Boolean

            Return (Me.myIsErrorNode(8) = True OrElse _
                    Me.myIsErrorNode(9) = True OrElse _
                    Me.myIsErrorNode(TreeItem_ProgramKeySetting) = True OrElse _
                    Me.myIsErrorNode(TreeItem_PageNameSetting) = True OrElse _
                    Me.myIsErrorNode(TreeItem_TitleSetting) = True OrElse _
                    Me.myIsErrorNode(TreeItem_TextSetting) = True OrElse _
                    Me.myIsErrorNode(TreeItem_PrefixSetting) = True)

        End Function

        ''' <summary>
        ''' Uses the same seven indices as IsAddressSettingError but reads the edited flags.
        ''' UpdateAddressTree consults it only after the error test has come back False, so edits
        ''' never hide an error.
        ''' </summary>
        Private Function IsAddressSettingEdited() As Boolean

            Return (Me.myIsEditedNode(8) = True OrElse _
                    Me.myIsEditedNode(9) = True OrElse _
                    Me.myIsEditedNode(TreeItem_ProgramKeySetting) = True OrElse _
                    Me.myIsEditedNode(TreeItem_PageNameSetting) = True OrElse _
                    Me.myIsEditedNode(TreeItem_TitleSetting) = True OrElse _
                    Me.myIsEditedNode(TreeItem_TextSetting) = True OrElse _
                    Me.myIsEditedNode(TreeItem_PrefixSetting) = True)

        End Function

        ''' <summary>
        ''' Maps an edit flag to error state: OnError and OnErrorDuplicate count as errors, and
        ''' every other value, Appended, Modified and Deleted included, gives False.
        ''' </summary>
        Private Function IsAdminSettingError(ByVal enmEditFlag As Device.Common.CEnumDefine.EEditFlag) As Boolean
            Select Case enmEditFlag
                Case Device.Common.CEnumDefine.EEditFlag.OnError, _
                    Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' Maps an edit flag to edited state: Appended, Modified and Deleted give True, while the
        ''' two error flags and any other value give False. As a result, no flag counts as both
        ''' error and edited under these two functions.
        ''' </summary>
        Private Function IsAdminSettingEdited(ByVal enmEditFlag As Device.Common.CEnumDefine.EEditFlag) As Boolean
            Select Case enmEditFlag
                Case Device.Common.CEnumDefine.EEditFlag.Appended, _
                    Device.Common.CEnumDefine.EEditFlag.Modified, _
                    Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' Abbr の更新チェック
        ''' </summary>
        ''' <param name="objAbbrCollection"></param>
        ''' <remarks></remarks>
        Private Sub CheckAbbrUpdate(ByVal objAbbrCollection As Device.Address.CAbbrCollection, ByVal bIsVLAN As Boolean)
            ' The index picks which tree node and which slot of the flag arrays this check owns.
            ' That is the VLAN node when bIsVLAN is True, otherwise the fixed index 8, which
            ' IsAddressSettingError and IsAddressSettingEdited also read.
            Dim intIdx As Integer
            If bIsVLAN Then
                intIdx = TreeItem_AddressSettingVLAN
            Else
                intIdx = 8
            End If
            ' Error is tested before edited, so a collection that is both gets only the error
            ' style and only the error flag. The Normal branch touches neither flag slot, so a
            ' flag raised by an earlier call is not cleared here.
            If Utility.CAbbr.IsError(objAbbrCollection) = True Then
                ' Abbr(Bad) 

                ' Node의 Textを書き換える.
                Me.SetNodeText(NodeType.OnError, intIdx)

                ' 잘못된 Node로 판정.
                Me.myIsErrorNode(intIdx) = True

            ElseIf (Utility.CAbbr.IsEdited(objAbbrCollection) = True) Then
                ' Abbr(Edited) 

                ' Node의 Textを書き換える.
                Me.SetNodeText(NodeType.Edited, intIdx)

                ' 수정된 Node로 판정.
                Me.myIsEditedNode(intIdx) = True
            Else
                ' Abbr(Normal) 

                ' Node의 Textを書き換える.
                Me.SetNodeText(NodeType.Normal, intIdx)
            End If
        End Sub

        ''' <summary>
        ''' Group Abbr の更新チェック
        ''' </summary>
        ''' <param name="objGroupAbbrCollection"></param>
        ''' <remarks></remarks>
        Private Sub CheckGroupAbbrUpdate(ByVal objGroupAbbrCollection As Device.Address.CGroupAbbrCollection, ByVal bIsVLAN As Boolean)
            ' Follows the same layout as CheckAbbrUpdate: index 9 for the normal tree,
            ' TreeItem_GroupSettingVLAN when bIsVLAN is True. Both the node and the flag slot
            ' follow that index, and error outranks edited.
            Dim intIdx As Integer
            If bIsVLAN Then
                intIdx = TreeItem_GroupSettingVLAN
            Else
                intIdx = 9
            End If

            If Utility.CGroupAbbr.IsError(objGroupAbbrCollection) = True Then
                ' GroupAbbr(Bad) 

                ' Node의 Textを書き換える.
                Me.SetNodeText(NodeType.OnError, intIdx)

                ' 잘못된 Node로 판정.
                Me.myIsErrorNode(intIdx) = True

            ElseIf (Utility.CGroupAbbr.IsEdited(objGroupAbbrCollection) = True) Then
                ' GroupAbbr(Edited) 

                ' Node의 Textを書き換える.
                Me.SetNodeText(NodeType.Edited, intIdx)

                ' 수정된 Node로 판정.
                Me.myIsEditedNode(intIdx) = True
            Else
                ' GroupAbbr(Normal) 

                ' Node의 Textを書き換える.
                Me.SetNodeText(NodeType.Normal, intIdx)
            End If
        End Sub

        ''' <summary>
        ''' ProgramKey の更新チェック
        ''' </summary>
        ''' <param name="objProgramKeyCollection"></param>
        ''' <remarks></remarks>
        Private Sub CheckProgramKeyUpdate(ByVal objProgramKeyCollection As Device.Address.CProgramKeyCollection, ByVal bIsVLAN As Boolean)
            ' UpdateAddressTree passes False, so there the node is TreeItem_ProgramKeySetting, the
            ' index the aggregate checks list. The VLAN index is written only for callers that
            ' pass True.
            Dim intIdx As Integer
            If bIsVLAN Then
                intIdx = TreeItem_ProgramKeySettingVLAN
            Else
                intIdx = TreeItem_ProgramKeySetting
            End If
            If Utility.CProgramKey.IsError(objProgramKeyCollection) = True Then
                ' ProgramKey(Bad) 

                ' Node의 Textを書き換える.
                Me.SetNodeText(NodeType.OnError, intIdx)

                ' 잘못된 Node로 판정.
                Me.myIsErrorNode(intIdx) = True

            ElseIf (Utility.CProgramKey.IsEdited(objProgramKeyCollection) = True) Then
                ' ProgramKey(Edited) 

                ' Node의 Textを書き換える.
                Me.SetNodeText(NodeType.Edited, intIdx)

                ' 수정된 Node로 판정.
                Me.myIsEditedNode(intIdx) = True
            Else
                ' ProgramKey(Normal) 

                ' Node의 Textを書き換える.
                Me.SetNodeText(NodeType.Normal, intIdx)
            End If
        End Sub

        ''' <summary>
        ''' Program Page Name Setting の更新チェック
        ''' </summary>
        ''' <param name="objProgramPageNameList"></param>
        ''' <remarks></remarks>
        Private Sub CheckPageNameUpdate(ByVal objProgramPageNameList As Device.Address.Parameter.CProgramPageNameList)
            ' There is no VLAN variant here; the node is always TreeItem_PageNameSetting. Both the
            ' error test and the edited test go to Utility.CSubjectContent and look only at the
            ' page-name list.
            Dim intIdx As Integer
            intIdx = TreeItem_PageNameSetting

            If Utility.CSubjectContent.IsPageNameError(objProgramPageNameList) = True Then
                ' Program Page Name Setting(Bad) 

                ' Node의 Textを書き換える.
                Me.SetNodeText(NodeType.OnError, intIdx)

                ' 잘못된 Node로 판정.
                Me.myIsErrorNode(intIdx) = True

            ElseIf (Utility.CSubjectContent.IsPageNameEdited(objProgramPageNameList) = True) Then
                ' Program Page Name Setting(Edited) 

                ' Node의 Textを書き換える.
                Me.SetNodeText(NodeType.Edited, intIdx)

                ' 수정된 Node로 판정.
                Me.myIsEditedNode(intIdx) = True
            Else
                ' Program Page Name Setting(Normal) 

                ' Node의 Textを書き換える.
                Me.SetNodeText(NodeType.Normal, intIdx)

            End If

        End Sub

        ''' <summary>
        ''' Subject Setting의 더 정보 확인
        ''' </summary>
        ''' <param name="objSubjectSettingList">Subject Setting List</param>        
        ''' <remarks></remarks>
        Private Sub CheckSubjectUpdate(ByVal objSubjectSettingList As Device.AdminSetting.Permanent.Parameter.CSubjectSettingCollection, ByVal objParmanentSetting As Device.AdminSetting.CDevicePermanentSetting, ByVal objOriginalParmanentSetting As Device.AdminSetting.CDevicePermanentSetting)
            ' Error and edit are judged from different inputs. The error test looks only at the
            ' subject list, while the edit test compares the two permanent settings, which
            ' UpdateAddressTree takes from DeviceData and DeviceDataB02. A list in error is styled
            ' OnError even when the two settings match.
            Dim intIdx As Integer
            ' The subject section is tracked under TreeItem_TitleSetting, the index that
            ' IsAddressSettingError and IsAddressSettingEdited read for it.
            intIdx = TreeItem_TitleSetting
            If Utility.CSubjectContent.IsSubjectError(objSubjectSettingList) = True Then
                ' Subject Setting(Bad) 

                ' Node의 Textを書き換える.
                Me.SetNodeText(NodeType.OnError, intIdx)

                ' 잘못된 Node로 판정.
                Me.myIsErrorNode(intIdx) = True

            ElseIf (Utility.CSubjectContent.IsSubjectEdited(objParmanentSetting, objOriginalParmanentSetting) = True) Then
                ' Subject Setting(Edited) 

                ' Node의 Textを書き換える.
                Me.SetNodeText(NodeType.Edited, intIdx)

                ' 수정된 Node로 판정.
                Me.myIsEditedNode(intIdx) = True
            Else
                ' Subject Setting(Normal) 

                ' Node의 Textを書き換える.
                Me.SetNodeText(NodeType.Normal, intIdx)
            End If
        End Sub

        ''' <summary>
        ''' Content Setting의 더 정보 확인
        ''' </summary>
        ''' <param name="objContentSettingList">Content Setting List</param>        
        ''' <remarks></remarks>
        Private Sub CheckContentUpdate(ByVal objContentSettingList As Device.AdminSetting.Permanent.Parameter.CContentSettingCollection, ByVal objParmanentSetting As Device.AdminSetting.CDevicePermanentSetting, ByVal objOriginalParmanentSetting As Device.AdminSetting.CDevicePermanentSetting)
            ' Mirrors CheckSubjectUpdate for the content list: the error comes from the list
            ' alone, the edit from comparing the current permanent setting with the one passed
            ' second, and the node and flags sit at TreeItem_TextSetting.
            Dim intIdx As Integer
            intIdx = TreeItem_TextSetting
            If Utility.CSubjectContent.IsContentError(objContentSettingList) = True Then
                ' Content Setting(Bad) 

                ' Node의 Textを書き換える.
                Me.SetNodeText(NodeType.OnError, intIdx)

                ' 잘못된 Node로 판정.
                Me.myIsErrorNode(intIdx) = True

            ElseIf (Utility.CSubjectContent.IsContentEdited(objParmanentSetting, objOriginalParmanentSetting) = True) Then
                ' Content Setting(Edited) 

                ' Node의 Textを書き換える.
                Me.SetNodeText(NodeType.Edited, intIdx)

                ' 수정된 Node로 판정.
                Me.myIsEditedNode(intIdx) = True
            Else
                ' Content Setting(Normal) 

                ' Node의 Textを書き換える.
                Me.SetNodeText(NodeType.Normal, intIdx)
            End If
        End Sub

        ''' <summary>
        ''' Prefix/Suffix Setting の更新チェック
        ''' </summary>
        ''' <param name="objPrefixSettingCollection"></param>
        ''' <param name="objSuffixSettingCollection"></param>
        ''' <remarks></remarks>
        Private Sub CheckPrefixSuffixUpdate(ByVal objPrefixSettingCollection As Device.AdminSetting.Permanent.Parameter.CPrefixSettingCollection, _
                                            ByVal objSuffixSettingCollection As Device.AdminSetting.Permanent.Parameter.CSuffixSettingCollection)
            ' Worked cases for the shared node. Prefix edited with suffix in error skips the
            ' edited branch and ends as OnError from the suffix test. Prefix normal with suffix
            ' edited ends as Edited. Prefix edited with suffix normal returns Edited without
            ' checking whether the suffix is edited. Both normal falls through to Normal with no
            ' flag written.
            Dim intIdx As Integer
            intIdx = TreeItem_PrefixSetting

            ' The prefix state decides first. A prefix error returns at once, and so does a prefix
            ' edit unless the suffix list is in error; otherwise the suffix list is examined.
            ' Both lists share the single node at TreeItem_PrefixSetting.
            If Utility.CPrefixSuffix.IsPrefixError(objPrefixSettingCollection) = True Then
                ' Prefix Setting(Bad) 

                ' Node의 Textを書き換える.
                Me.SetNodeText(NodeType.OnError, intIdx)

                ' 잘못된 Node로 판정.
                Me.myIsErrorNode(intIdx) = True
                ' Returning here keeps the suffix tests from overwriting the error style with a
                ' weaker state.
                Return

            ElseIf (Utility.CPrefixSuffix.IsPrefixEdited(objPrefixSettingCollection) = True) AndAlso Not Utility.CPrefixSuffix.IsSuffixError(objSuffixSettingCollection) Then
                ' Prefix Setting(Edited) 

                ' Node의 Textを書き換える.
                Me.SetNodeText(NodeType.Edited, intIdx)

                ' 수정된 Node로 판정.
                Me.myIsEditedNode(intIdx) = True
                ' This branch is only reached when the suffix list is not in error, so returning
                ' cannot hide a suffix error.
                Return
            End If

            ' Reached when the prefix list is normal, or when it is edited alongside a suffix
            ' error; in the second case this branch always fires.
            If Utility.CPrefixSuffix.IsSuffixError(objSuffixSettingCollection) = True Then
                ' Suffix Setting(Bad) 

                ' Node의 Textを書き換える.
                Me.SetNodeText(NodeType.OnError, intIdx)

                ' 잘못된 Node로 판정.
                Me.myIsErrorNode(intIdx) = True
                Return

            ElseIf (Utility.CPrefixSuffix.IsSuffixEdited(objSuffixSettingCollection) = True) Then
                ' Suffix Setting(Edited) 

                ' Node의 Textを書き換える.
                Me.SetNodeText(NodeType.Edited, intIdx)

                ' 수정된 Node로 판정.
                Me.myIsEditedNode(intIdx) = True
                Return
            End If

            ' Node의 Textを書き換える.
            Me.SetNodeText(NodeType.Normal, intIdx)

        End Sub

#End Region

#Region "ノードのテキストを設定"
        ''' <summary>
        ''' ノードのテキストを設定
        ''' </summary>
        ''' <param name="enmNodeType"></param>
        ''' <param name="intFunctionItem"></param>
        ''' <remarks></remarks>
        Private Sub SetNodeText(ByVal enmNodeType As CParameterInfo.NodeType, ByVal intFunctionItem As Integer)

            ' Text and font are rebuilt from FunctionStringArray on every call, so repeated calls
            ' do not stack markers. A node slot that is still Nothing makes the whole call do
            ' nothing, and that includes the parent index 7.
            Dim stbNodeText As New System.Text.StringBuilder

            ' TreeNode
            Dim objTreeNode As System.Windows.Forms.TreeNode

            ' フォント
            Dim objFont As System.Drawing.Font = Nothing


            ' 作成されていない場合は、処理中断
            If Not Me.FunctionNodeArray(intFunctionItem) Is Nothing Then

                ' テキスト取得
                stbNodeText.Append(Me.FunctionStringArray(intFunctionItem))

                ' TreeNodeインスタンス設定
                objTreeNode = Me.FunctionNodeArray(intFunctionItem)

                '　種類
                Select Case enmNodeType

                    ' Normal restores the plain base text and a regular font with the node's
                    ' current font name and size.
                    Case NodeType.Normal ' 通常機能

                        ' 通常
                        objFont = New System.Drawing.Font(objTreeNode.NodeFont.Name, objTreeNode.NodeFont.Size, System.Drawing.FontStyle.Regular)

                    Case NodeType.Edited ' 編集済み

                        ' Edited経過中。

                        'ノード高さ合わせのため固定文字挿入
                        stbNodeText.Append("(")
                        stbNodeText.Append(Me.myEditedResource)
                        stbNodeText.Append(")")
                        ' Pads with as many spaces as the text already holds, counting the base
                        ' name. With base text Abbr and a marker resource X, the text is Abbr(X),
                        ' seven characters, followed by seven spaces, fourteen characters in all.
                        stbNodeText.Append(Space(Len(stbNodeText.ToString)))

                        ' Edited nodes are drawn bold, and error nodes below add italic, so the
                        ' two marked states differ in style as well as in marker.
                        objFont = New System.Drawing.Font(objTreeNode.NodeFont.Name, objTreeNode.NodeFont.Size, System.Drawing.FontStyle.Bold)

                    Case NodeType.OnError ' 不正値がある

                        ' 不正値があることを意味

                        'ノード高さ合わせのため固定文字挿入
                        stbNodeText.Append("(")
                        ' Built the same way as the edited case, with myErrorResource as the
                        ' marker and the same doubling of length with spaces.
                        stbNodeText.Append(Me.myErrorResource)
                        stbNodeText.Append(")")
                        stbNodeText.Append(Space(Len(stbNodeText.ToString)))

                        objFont = New System.Drawing.Font(objTreeNode.NodeFont.Name, objTreeNode.NodeFont.Size, System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic)

                End Select


                '　TreeView設定

                '　フォントの設定
                If Not objTreeNode.NodeFont Is Nothing Then objTreeNode.NodeFont = objFont

                '　Nodeテキスト設定
                objTreeNode.Text = stbNodeText.ToString

                '　解放
                objTreeNode = Nothing

            End If

        End Sub
#End Region

#Region "==送信モードが送信グループで割り当てられるかどうかの判定関数"
        ''' <summary>
        ''' Answers whether a send mode can be used in a send group on the given device. The group
        ''' DoNotCare accepts any mode, even an unknown one. Any other group, the empty one
        ''' included, goes on to the mode test, where mode names must match the strings below, an
        ''' unknown mode returns False, and None is always accepted. Only Ftp, Smb and Fax receive
        ''' the group, so only those modes can answer differently by group.
        ''' </summary>
        Public Function IsEnableSendMode(ByVal strSendGroup As String _
                                         , ByVal strSendMode As String _
                                         , ByVal objDeviceInfo As CDevice _
                                         , Optional ByVal objProgramKey As Device.Address.CProgramKey = Nothing _
                                      ) As Boolean

            Select Case strSendGroup

                Case "DoNotCare"
                    Return True

                Case Else

                    Select Case strSendMode
                        Case "Email"
                            Return Me.IsSupportEmail(objDeviceInfo)

                        Case "Ftp"
                            Return Me.IsSupportFtp(objDeviceInfo, strSendGroup)

                        Case "Smb"
                            Return Me.IsSupportSmb(objDeviceInfo, strSendGroup)

                        Case "Fax"
                            Return Me.IsSupportFax(objDeviceInfo, strSendGroup)

                        Case "Box"
                            Return Me.IsSupportBox(objDeviceInfo)

                        Case "Ifax"
                            Return Me.IsSupportIfax(objDeviceInfo)

                        Case "SipFax"
                            Return Me.IsSupportSipFax(objDeviceInfo)

                        Case "IPAddressFax"
                            Return Me.IsSupportIPAddressFax(objDeviceInfo)

                        Case "BoxFiery"
                            Return Me.IsSupportBoxFiery(objDeviceInfo)

                        Case "BoxBody"
                            Return Me.IsSupportBoxBody(objDeviceInfo)

                        Case "None"
                            Return True

                        ' Abbr and GroupAbbr are the only modes that use objProgramKey. The other
                        ' modes ignore it, so callers may leave it at Nothing for them.
                        Case "Abbr"
                            Return Me.IsSupportAbbr(objProgramKey, objDeviceInfo)

                        Case "GroupAbbr"
                            Return Me.IsSupportGroup(objProgramKey, objDeviceInfo)

                        Case "WebDav"
                            Return Me.IsSupportWebDAV(objDeviceInfo)

                        Case Else
                            Return False
                    End Select

            End Select

        End Function
#End Region

#Region "VLAN Mode=送信モードが送信グループで割り当てられるかどうかの判定関数"
        ''' <summary>
        ''' Uses the same dispatch as IsEnableSendMode, except that Abbr and GroupAbbr go to the
        ''' VLAN address-book checks, which read DeviceDataVLAN. Those checks call back into this
        ''' function with an empty group, so each referenced entry is judged by this same mode
        ''' table.
        ''' </summary>
        Public Function IsEnableSendModeVLAN(ByVal strSendGroup As String _
                                         , ByVal strSendMode As String _
                                         , ByVal objDeviceInfo As CDevice _
                                         , Optional ByVal objProgramKey As Device.Address.CProgramKey = Nothing _
                                      ) As Boolean

            Select Case strSendGroup

                Case "DoNotCare"
                    Return True

                Case Else

                    Select Case strSendMode
                        Case "Email"
                            Return Me.IsSupportEmail(objDeviceInfo)

                        Case "Ftp"
                            Return Me.IsSupportFtp(objDeviceInfo, strSendGroup)

                        Case "Smb"
                            Return Me.IsSupportSmb(objDeviceInfo, strSendGroup)

                        Case "Fax"
                            Return Me.IsSupportFax(objDeviceInfo, strSendGroup)

                        Case "Box"
                            Return Me.IsSupportBox(objDeviceInfo)

                        Case "Ifax"
                            Return Me.IsSupportIfax(objDeviceInfo)

                        Case "SipFax"
                            Return Me.IsSupportSipFax(objDeviceInfo)

                        Case "IPAddressFax"
                            Return Me.IsSupportIPAddressFax(objDeviceInfo)

                        Case "BoxFiery"
                            Return Me.IsSupportBoxFiery(objDeviceInfo)

                        Case "BoxBody"
                            Return Me.IsSupportBoxBody(objDeviceInfo)

                        Case "None"
                            Return True

                        ' If objProgramKey is left at Nothing, IsSupportAbbrVLAN fails on its
                        ' first read and its catch returns False, so Abbr is rejected without a
                        ' program key.
                        Case "Abbr"
                            Return Me.IsSupportAbbrVLAN(objProgramKey, objDeviceInfo)

                        Case "GroupAbbr"
                            Return Me.IsSupportGroupVLAN(objProgramKey, objDeviceInfo)

                        Case "WebDav"
                            Return Me.IsSupportWebDAV(objDeviceInfo)

                        Case Else
                            Return False
                    End Select

            End Select

        End Function
#End Region

#Region "送信モードがアドレス帳を使用しているかどうかの判定関数"
        ''' <summary>
        ''' 送信モードがアドレス帳を利用しているかどうかを判定する関数(For Abbr)(VLAN)
        ''' </summary>
        ''' <param name="objProgramKey">プログラムキーオブジェクト</param>
        ''' <param name="objDeviceInfo">デバイスオブジェクト</param>
        ''' <returns>True :アドレス帳を使用している場合</returns>
        ''' <remarks></remarks>
        Public Function IsSupportAbbrVLAN(ByVal objProgramKey As Device.Address.CProgramKey, ByVal objDeviceInfo As CDevice) As Boolean

            ' Looks up the address-book entry the program key points at, and accepts the key only
            ' if that entry's own send mode is usable on the device. Any failure inside ends in
            ' the catch and returns False: a missing key, a non-numeric number or a failed entry
            ' lookup.
            Try
                With objProgramKey.SendConfiguration.AddressInfo
                    Dim strAbbrNo As String
                    strAbbrNo = .AbbrNo

                    ' The stored number is one-based: AbbrNo 3 reads Item(2) of the VLAN address
                    ' book, and AbbrNo 0 would ask for index -1.
                    With objDeviceInfo.DeviceDataVLAN.Address.AbbrCollection.Item(CInt(strAbbrNo) - 1)

                        ' 送信モードが対応しているかどうか
                        If Me.IsEnableSendModeVLAN("", .SendConfiguration.AddressInfo.SendMode, objDeviceInfo) = True Then
                            ' The entry is tested with an empty send group and no program key. Ftp
                            ' and Smb entries therefore follow scan support, and Fax entries go
                            ' through the empty-group path of IsSupportFax. An entry whose own
                            ' mode is Abbr or GroupAbbr yields False through the nested catch.
                            Return True
                        End If
                    End With

                End With

                Return False

            Catch ex As Exception
                Return False

            End Try

        End Function

        ''' <summary>
        ''' 送信モードがアドレス帳を利用しているかどうかを判定する関数(For GroupAbbr)(VLAN)
        ''' </summary>
        ''' <param name="objProgramKey">プログラムキーオブジェクト</param>
        ''' <param name="objDeviceInfo">デバイスオブジェクト</param>
        ''' <returns>True :アドレス帳を使用している場合</returns>
        ''' <remarks></remarks>
        Public Function IsSupportGroupVLAN(ByVal objProgramKey As Device.Address.CProgramKey, ByVal objDeviceInfo As CDevice) As Boolean

            ' Accepts a group-abbreviation program key when at least one address-book entry in the
            ' group has a usable send mode; an empty AbbrNoList gives False.
            Try
                With objProgramKey.SendConfiguration.AddressInfo

                    Dim strAbbrNo As String

                    strAbbrNo = .GroupAbbrNo

                    ' GroupAbbrNo is one-based like AbbrNo: GroupAbbrNo 2 reads Item(1) of the
                    ' VLAN group collection.
                    With objDeviceInfo.DeviceDataVLAN.Address.GroupAbbrCollection.Item(CInt(strAbbrNo) - 1)

                        ' Members are tested in list order and the first supported one ends the
                        ' search. A failing lookup on an earlier member, for example a non-numeric
                        ' number, reaches the catch and returns False before later members are
                        ' seen.
                        Dim strAbbr As String

                        ' アドレス帳番号のコレクションをループ
                        For Each strAbbr In .AbbrNoList

                            ' 送信モードが対応しているかどうか
                            If Me.IsEnableSendModeVLAN("", objDeviceInfo.DeviceDataVLAN.Address.AbbrCollection.Item(CInt(strAbbr) - 1).SendConfiguration.AddressInfo.SendMode, objDeviceInfo) = True Then
                                Return True
                            End If

                        Next
                    End With
                End With

                Return False
            Catch ex As Exception
                Return False

            End Try


        End Function
#End Region

#Region "SendGroupのサポートチェック"
        ''' <summary>
        ''' 送信グループのサポートチェック
        ''' </summary>
        ''' <param name="objDeviceInfo"></param>
        ''' <param name="strSendGroup"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsEnableSendGroup(ByVal objDeviceInfo As CDevice, ByVal strSendGroup As String) As Boolean

            ' Only Scan and Fax are recognised groups. Scan follows the device's scan support. Fax
            ' is enabled when the device supports fax, or, without fax support, when its system
            ' connection reports prefix/suffix.
            Select Case strSendGroup
                Case "Scan"
                    Return objDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportScan

                    ' Fax送信
                Case "Fax"
                    ' Faxがサポートされていない場合は、プレフィックス/サフィックスを見る
                    If objDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportFax = False Then

                        ' Prefix/Suffixのチェック
                        Return objDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SystemConnection.IsPrefixSuffix

                    Else

                        Return True

                    End If
            End Select

            ' Reached only for names other than Scan and Fax, DoNotCare and the empty string
            ' included, since both recognised branches return.
            Return False

        End Function
#End Region

#Region "送信モードがデバイスがサポートしているかどうかを判定する関数"
        ''' <summary>
        ''' 送信モードがデバイスのサポートしているかどうかを判定する関数(For Email)
        ''' </summary>
        ''' <param name="objDeviceInfo">デバイスオブジェクト</param>
        ''' <returns>True :サポートしている、False：してない</returns>
        ''' <remarks></remarks>
        Public Function IsSupportEmail(ByVal objDeviceInfo As CDevice) As Boolean

            ' Returns True whenever the chain from objDeviceInfo down to SupportFunction can be
            ' read; the value read is not examined. A Nothing device, for example, throws here and
            ' gives False.
            Try

                Dim objSupportFunction = objDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction

                Return True


            Catch ex As Exception

                Return False

            End Try

        End Function

        ''' <summary>
        ''' 送信モードがデバイスのサポートしているかどうかを判定する関数(For Ftp)
        ''' </summary>
        ''' <param name="objDeviceInfo">デバイスオブジェクト</param>
        ''' <param name="strSendGroup">送信グループ</param>
        ''' <returns>True :サポートしている、False：してない</returns>
        ''' <remarks></remarks>
        Public Function IsSupportFtp(ByVal objDeviceInfo As CDevice, ByVal strSendGroup As String) As Boolean

            Try

                ' A Fax send group never offers FTP. Any other group, including the empty one
                ' passed by the address-book checks, follows scan support.
                If strSendGroup = "Fax" Then
                    Return False
                End If

                Return objDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportScan

            Catch ex As Exception

                Return False

            End Try

        End Function

        ''' <summary>
        ''' 送信モードがデバイスのサポートしているかどうかを判定する関数(WebDAV)
        ''' </summary>
        ''' <param name="objDeviceInfo">デバイスオブジェクト</param>        
        ''' <returns>True :サポートしている、False：してない</returns>
        ''' <remarks></remarks>
        Public Function IsSupportWebDAV(ByVal objDeviceInfo As CDevice) As Boolean

            ' The device argument is not read, so every call returns True, even one with Nothing.
            Try
                Return True

            Catch ex As Exception

                Return False

            End Try

        End Function

        ''' <summary>
        ''' 送信モードがデバイスのサポートしているかどうかを判定する関数(For Smb)
        ''' </summary>
        ''' <param name="objDeviceInfo">デバイスオブジェクト</param>
        ''' <param name="strSendGroup">送信グループ</param>
        ''' <returns>True :サポートしている、False：してない</returns>
        ''' <remarks></remarks>
        Public Function IsSupportSmb(ByVal objDeviceInfo As CDevice, ByVal strSendGroup As String) As Boolean

            Try
                ' Follows the same rule as FTP: rejected in the Fax group, otherwise decided by
                ' scan support.
                If strSendGroup = "Fax" Then
                    Return False
                End If

                Return objDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportScan

            Catch ex As Exception

                Return False

            End Try

        End Function

        ''' <summary>
        ''' 送信モードがデバイスのサポートしているかどうかを判定する関数(For Fax)
        ''' </summary>
        ''' <param name="objDeviceInfo">デバイスオブジェクト</param>
        ''' <param name="strSendGroup">送信グループ</param>
        ''' <returns>True :サポートしている、False：してない</returns>
        ''' <remarks></remarks>
        Public Function IsSupportFax(ByVal objDeviceInfo As CDevice, ByVal strSendGroup As String) As Boolean

            ' Only an empty send group can give True here, which is what the address-book checks
            ' pass when they test an entry; any named group, Fax included, returns False at the
            ' end. Because VB string equality treats Nothing as equal to the empty string, a
            ' Nothing group also takes the empty-group path.
            Try
                ' 送信グループが未指定だったら
                If strSendGroup = "" Then
                    ' Faxがサポートされていない場合は、プレフィックス/サフィックスを見る
                    If objDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportFax = False Then

                        ' Prefix/Suffixのチェック
                        Return Me.IsSupportPrefixSuffix(objDeviceInfo)

                    Else

                        ' Devices with native fax support pass without the prefix/suffix check.
                        Return True

                    End If
                End If

                Return False

            Catch ex As Exception

                Return False

            End Try

        End Function

#End Region


    End Class

End Namespace
