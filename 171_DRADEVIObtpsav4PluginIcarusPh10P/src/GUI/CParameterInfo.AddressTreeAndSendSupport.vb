' Tracks the edit and error state of several setting categories in a tree view, and decides which
' send modes, send groups and authentication types a device supports. Each Check…Update method
' asks a Utility helper whether its collection is in error or edited. It then passes a NodeType
' and a function-item index to SetNodeText, which relabels and restyles the matching node. The
' same index is used to set the shared myIsErrorNode or myIsEditedNode flag. The
' IsEnable…/IsSupport… functions read flags and setting strings from the CDevice tree and return
' False when that tree can't be walked. IsEnableSendMode dispatches on the mode name; for Abbr and
' GroupAbbr it calls back into itself through the referenced address entries.
Option Strict On
Imports System.Windows.Forms
Imports System.Text
Imports DRADEVIO.bt.psa.v4.DataObjectV65
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device

Namespace GUI

    Partial Public Class CParameterInfo

#Region " Public Field "

#End Region

#Region " Treeƒpƒ‰ƒپپ[ƒ^ "

#End Region

#Region " Private Field "

#End Region

#Region " Privateƒپƒ\ƒbƒh "

        ''' <summary>
        ''' اگگèژw’źگ§OFFژ‍“ش’Pˆت
        ''' </summary>
        ''' <param name="enmEditFlag"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Function IsAdminSettingEdited(ByVal enmEditFlag As Device.Common.CEnumDefine.EEditFlag) As Boolean

            ' Returns True for Appended, Modified and Deleted, and False for every other
            ' flag.
            Select Case enmEditFlag

                ' Every other flag, including any value added to the enum later, reaches Case Else
                ' and returns False.
                Case Device.Common.CEnumDefine.EEditFlag.Appended, _
                         Device.Common.CEnumDefine.EEditFlag.Modified, _
                         Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return True

                Case Else
                    Return False

            End Select

        End Function

        ''' <summary>
        ''' Abbr“o˜^ڈƒ”»’è
        ''' </summary>
        ''' <param name="objAbbrCollection"></param>
        ''' <remarks></remarks>
        Private Sub CheckAbbrUpdate(ByVal objAbbrCollection As Device.Address.CAbbrCollection)

            ' The index picks the node and base label that SetNodeText uses, and the slot set in
            ' myIsErrorNode and myIsEditedNode; it must stay in step with those arrays.
            Dim intFunctionItem As Integer = 8

            ' Error is tested first, so a collection that is both in error and edited shows only
            ' the error state and sets only the error flag.
            If Utility.CAbbr.IsError(objAbbrCollection) Then 'ƒGƒ‰پ[‚˜‚è
                'پuƒGƒ‰پ[پvژ¦’l‚ïژو“¾
                'ڈُ‘ش“ٌ’l•\ژ¦("کA—لگو‚ج•ٌچگ‚ئپu“ث—LگF‚قگF• دچX)
                SetNodeText(NodeType.OnError, intFunctionItem)

                'ƒGƒ‰پ[ƒtƒ‰ƒO
                Me.myIsErrorNode(intFunctionItem) = True
            Else
                ' Reached only when there is no error.
                If Utility.CAbbr.IsEdited(objAbbrCollection) Then '•ŇڈW‚ ‚ء‚½گv‚«
                    'پuہXگVپvژ¦’l‚ïژو“¾
                    'ڈُ‘ش“ٌ’l•\ژ¦("کA—لگو‚ج•ٌچگ‚ئپu“ث—LگF‚قگF•ب‚µ)
                    SetNodeText(NodeType.Edited, intFunctionItem)

                    '•ŇڈWچدڈî•ٌپFپuچد‚ف
                    Me.myIsEditedNode(intFunctionItem) = True
                Else '•ŇڈW‚ب‚µ
                    ' The Normal branch sets no flag, so this method never clears a flag that an
                    ' earlier call left True.
                    SetNodeText(NodeType.Normal, intFunctionItem)
                End If
            End If

        End Sub

        ''' <summary>
        ''' GroupAbbr“o˜^ڈƒ”»’è
        ''' </summary>
        ''' <param name="objGroupAbbrCollection"></param>
        ''' <remarks></remarks>
        Private Sub CheckGroupAbbrUpdate(ByVal objGroupAbbrCollection As Device.Address.CGroupAbbrCollection)

            ' Same pattern as CheckAbbrUpdate, but for the group-abbreviation collection and its
            ' own node slot.
            Dim intFunctionItem As Integer = 9

            ' As in CheckAbbrUpdate, error outranks edited, and neither flag is ever set back to
            ' False here.
            If Utility.CGroupAbbr.IsError(objGroupAbbrCollection) Then 'ƒGƒ‰پ[‚˜‚è
                'پuƒGƒ‰پ[پvژ¦’l‚ïژو“¾
                'ڈُ‘ش“ٌ’l•\ژ¦("کA—لگو‚ج•ٌچگ‚ئپu“ث—LگF‚قگF•دچX)
                SetNodeText(NodeType.OnError, intFunctionItem)

                'ƒGƒ‰پ[ƒtƒ‰ƒO
                Me.myIsErrorNode(intFunctionItem) = True
            Else
                If Utility.CGroupAbbr.IsEdited(objGroupAbbrCollection) Then '•ŇڈW‚ ‚ء‚½گv‚«
                    'پuہXگVپvژ¦’l‚ïژو“¾
                    'ڈُ‘ش“ٌ’l•\ژ¦("کA—لگو‚ج•ٌچگ‚ئپu“ث—LگF‚قگF•ب‚µ)
                    SetNodeText(NodeType.Edited, intFunctionItem)

                    '•ŇڈWچدڈî•ٌپFپuچد‚ف
                    Me.myIsEditedNode(intFunctionItem) = True
                Else '•ŇڈW‚ب‚µ
                    SetNodeText(NodeType.Normal, intFunctionItem)
                End If
            End If

        End Sub

        ''' <summary>
        ''' Program Key”»’è
        ''' </summary>
        ''' <param name="objProgramKeyCollection"></param>
        ''' <remarks></remarks>
        Private Sub CheckProgramKeyUpdate(ByVal objProgramKeyCollection As Device.Address.CProgramKeyCollection)

            ' The index comes from a class-level constant that is shared with the tree arrays.
            Dim intFunctionItem As Integer = TreeItem_ProgramKeySetting

            ' Error outranks edited; a Normal result leaves both flags as they were.
            If Utility.CProgramKey.IsError(objProgramKeyCollection) Then 'ƒGƒ‰پ[‚˜‚è
                'پuƒGƒ‰پ[پvژ¦’l‚ïژو“¾
                'ڈُ‘ش“ٌ’l•\ژ¦("کA—لگو‚ج•ٌچگ‚ئپu“ث—LگF‚قگF•mگF)
                SetNodeText(NodeType.OnError, intFunctionItem)
                'ƒGƒ‰پ[ƒtƒ‰ƒO
                Me.myIsErrorNode(intFunctionItem) = True
            Else
                If Utility.CProgramKey.IsEdited(objProgramKeyCollection) Then '•ŇڈW‚ ‚ء‚½گv‚«
                    'پuہXگVپvژ¦’l‚ïژو“¾
                    'ڈُ‘ش“ٌ’l•\ژ¦("کA—لگو‚ج•ٌچگ‚ئپu“ث—LگF‚قگF•ب‚µ)
                    SetNodeText(NodeType.Edited, intFunctionItem)
                    '•ŇڈWچدڈî•ٌپFپuچد‚ف
                    Me.myIsEditedNode(intFunctionItem) = True
                Else '•ŇڈW‚ب‚µ
                    SetNodeText(NodeType.Normal, intFunctionItem)
                End If
            End If

        End Sub

        ''' <summary>
        ''' Program Page Name”»’è
        ''' </summary>
        ''' <param name="objProgramPageNameList"></param>
        ''' <remarks></remarks>
        Private Sub CheckPageNameUpdate(ByVal objProgramPageNameList As Device.Address.Parameter.CProgramPageNameList)

            ' The page-name list is judged by the CSubjectContent helper, not by a helper of its
            ' own.
            Dim intFunctionItem As Integer = TreeItem_PageNameSetting

            ' Error outranks edited; a Normal result leaves both flags as they were.
            If Utility.CSubjectContent.IsPageNameError(objProgramPageNameList) Then 'ƒGƒ‰پ[‚˜‚è
                'پuƒGƒ‰پ[پvژ¦’l‚ïژو“¾
                'ڈُ‘ش“ٌ’l•\ژ¦("کA—لگو‚ج•ٌچگ‚ئپu“ث—LگF‚قگF•mگF)
                SetNodeText(NodeType.OnError, intFunctionItem)
                'ƒGƒ‰پ[ƒtƒ‰ƒO
                Me.myIsErrorNode(intFunctionItem) = True
            Else
                If Utility.CSubjectContent.IsPageNameEdited(objProgramPageNameList) Then '•ŇڈW‚ ‚ء‚½گv‚«
                    'پuہXگVپvژ¦’l‚ïژو“¾
                    'ڈُ‘ش“ٌ’l•\ژ¦("کA—لگو‚ج•ٌچگ‚ئپu“ث—LگF‚قگF•ب‚µ)
                    SetNodeText(NodeType.Edited, intFunctionItem)
                    '•ŇڈWچدڈî•ٌپFپuچد‚ف
                    Me.myIsEditedNode(intFunctionItem) = True
                Else '•ŇڈW‚ب‚µ
                    SetNodeText(NodeType.Normal, intFunctionItem)
                End If
            End If

        End Sub


        ''' <summary>
        ''' Subject”»’è
        ''' </summary>
        ''' <param name="objSubjectSettingList"></param>
        ''' <param name="objParmanentSetting"></param>
        ''' <param name="objOriginalParmanentSetting"></param>
        ''' <remarks></remarks>
        Private Sub CheckSubjectUpdate(ByVal objSubjectSettingList As Device.AdminSetting.Permanent.Parameter.CSubjectSettingCollection, _
                                       ByVal objParmanentSetting As Device.AdminSetting.CDevicePermanentSetting, _
                                       ByVal objOriginalParmanentSetting As Device.AdminSetting.CDevicePermanentSetting)

            ' The error test looks only at the subject list, but the edit test compares whole
            ' permanent settings, so the two checks read different inputs.
            Dim intFunctionItem As Integer = TreeItem_TitleSetting

            ' If the subject list is in error, the comparison of current and original settings is
            ' skipped.
            If Utility.CSubjectContent.IsSubjectError(objSubjectSettingList) Then 'ƒGƒ‰پ[‚˜‚è
                'پuƒGƒ‰پ[پvژ¦’l‚ïژو“¾
                'ڈُ‘ش“ٌ’l•\ژ¦("کA—لگو‚ج•ٌچگ‚ئپu“ث—LگF‚قگF•mگF)
                SetNodeText(NodeType.OnError, intFunctionItem)
                'ƒGƒ‰پ[ƒtƒ‰ƒO
                Me.myIsErrorNode(intFunctionItem) = True
            Else
                ' Edited is decided by comparing the current permanent setting with the original
                ' passed in; both objects must be the ones that belong to this device.
                If Utility.CSubjectContent.IsSubjectEdited(objParmanentSetting, objOriginalParmanentSetting) Then '•ŇڈW‚ ‚ء‚½گv‚«
                    'پuہXگVپvژ¦’l‚ïژو“¾
                    'ڈُ‘ش“ٌ’l•\ژ¦("کA—لگو‚ج•ٌچگ‚ئپu“ث—LگF‚قگF•ب‚µ)
                    SetNodeText(NodeType.Edited, intFunctionItem)
                    '•ŇڈWچدڈî•ٌپFپuچد‚ف
                    Me.myIsEditedNode(intFunctionItem) = True
                Else '•ŇڈW‚ب‚µ
                    SetNodeText(NodeType.Normal, intFunctionItem)
                End If
            End If

        End Sub

        ''' <summary>
        ''' Text”»’è
        ''' </summary>
        ''' <param name="objContentSettingList"></param>
        ''' <param name="objParmanentSetting"></param>
        ''' <param name="objOriginalParmanentSetting"></param>
        ''' <remarks></remarks>
        Private Sub CheckContentUpdate(ByVal objContentSettingList As Device.AdminSetting.Permanent.Parameter.CContentSettingCollection, _
                                        ByVal objParmanentSetting As Device.AdminSetting.CDevicePermanentSetting, _
                                        ByVal objOriginalParmanentSetting As Device.AdminSetting.CDevicePermanentSetting)

            ' Mirrors CheckSubjectUpdate for the text/content settings: the error test reads the
            ' list, and the edit test compares the current and original permanent settings.
            Dim intFunctionItem As Integer = TreeItem_TextSetting

            ' Error outranks edited; a Normal result leaves both flags as they were.
            If Utility.CSubjectContent.IsContentError(objContentSettingList) Then 'ƒGƒ‰پ[‚˜‚è
                'پuƒGƒ‰پ[پvژ¦’l‚ïژو“¾
                'ڈُ‘ش“ٌ’l•\ژ¦("کA—لگو‚ج•ٌچگ‚ئپu“ث—LگF‚قگF•³گF)
                SetNodeText(NodeType.OnError, intFunctionItem)
                'ƒGƒ‰پ[ƒtƒ‰ƒO
                Me.myIsErrorNode(intFunctionItem) = True
            Else
                ' Reached only when the content list has no error.
                If Utility.CSubjectContent.IsContentEdited(objParmanentSetting, objOriginalParmanentSetting) Then '•ŇڈW‚ ‚ء‚½گv‚«
                    'پuہXگVپvژ¦’l‚ïژو“¾
                    'ڈُ‘ش“ٌ’l•\ژ¦("کA—لگو‚ج•ٌچگ‚ئپu“ث—LگF‚قگF•ب‚µ)
                    SetNodeText(NodeType.Edited, intFunctionItem)
                    '•ŇڈWچدڈî•ٌپFپuچد‚ف
                    Me.myIsEditedNode(intFunctionItem) = True
                Else '•ŇڈW‚ب‚µ
                    SetNodeText(NodeType.Normal, intFunctionItem)
                End If
            End If

        End Sub

        ''' <summary>
        ''' PrefixSuffix”»’è
        ''' </summary>
        ''' <param name="objPrefixSettingCollection"></param>
        ''' <param name="objSuffixSettingCollection"></param>
        ''' <remarks></remarks>
        Private Sub CheckPrefixSuffixUpdate(ByVal objPrefixSettingCollection As Device.AdminSetting.Permanent.Parameter.CPrefixSettingCollection, _
                                            ByVal objSuffixSettingCollection As Device.AdminSetting.Permanent.Parameter.CSuffixSettingCollection)

            ' Prefix and suffix share this one node, so a single label and flag pair reports the
            ' state of both collections.
            Dim intFunctionItem As Integer = TreeItem_PrefixSetting

            ' The checks run in a fixed order: prefix error, prefix edit, suffix error, suffix
            ' edit. When the prefix is edited and the suffix is in error, the node shows the
            ' error and the error flag is set.
            If Utility.CPrefixSuffix.IsPrefixError(objPrefixSettingCollection) Then 'PrefixƒGƒ‰پ[‚˜‚è
                'پuƒGƒ‰پ[پvژ¦’l‚ïژو“¾
                'ڈُ‘ش“ٌ’l•\ژ¦("کA—لگو‚ج•ٌچگ‚ئپu“ث—LگF‚قگF•mگF)
                SetNodeText(NodeType.OnError, intFunctionItem)
                'ƒGƒ‰پ[ƒtƒ‰ƒO
                Me.myIsErrorNode(intFunctionItem) = True
            ElseIf Utility.CPrefixSuffix.IsPrefixEdited(objPrefixSettingCollection) AndAlso Not Utility.CPrefixSuffix.IsSuffixError(objSuffixSettingCollection) Then
                'پuہXگVپvژ¦’l‚ïژو“¾
                'ڈُ‘ش“ٌ’l•\ژ¦("کA—لگو‚ج•ٌچگ‚ئپu“ث—LگF‚قگF•ب‚µ)
                SetNodeText(NodeType.Edited, intFunctionItem)
                '•ŇڈWچدڈî•ٌپFپuچد‚ف
                Me.myIsEditedNode(intFunctionItem) = True
            ElseIf Utility.CPrefixSuffix.IsSuffixError(objSuffixSettingCollection) Then 'SuffixƒGƒ‰پ[‚˜‚è
                'پuƒGƒ‰پ[پvژ¦’l‚ïژو“¾
                'ڈُ‘ش“ٌ’l•\ژ¦("کA—لگو‚ج•ٌچگ‚ئپu“ث—LگF‚قگF•mگF)
                SetNodeText(NodeType.OnError, intFunctionItem)
                'ƒGƒ‰پ[ƒtƒ‰ƒO
                Me.myIsErrorNode(intFunctionItem) = True
            Else
                ' Reached only when neither collection is in error and the prefix is not edited.
                ' For example, an unchanged prefix with an edited suffix still marks the node
                ' Edited.
                If Utility.CPrefixSuffix.IsSuffixEdited(objSuffixSettingCollection) Then
                    'پuہXگVپvژ¦’l‚ïژو“¾
                    'ڈُ‘ش“ٌ’l•\ژ¦("کA—لگو‚ج•ٌچگ‚ئپu“ث—LگF‚قگF•ب‚µ)
                    SetNodeText(NodeType.Edited, intFunctionItem)
                    '•ŇڈWچدڈî•ٌپFپuچد‚ف
                    Me.myIsEditedNode(intFunctionItem) = True
                Else '•ŇڈW‚ب‚µ
                    ' Normal only when neither collection is in error and neither is edited.
                    SetNodeText(NodeType.Normal, intFunctionItem)
                End If
            End If

        End Sub

        ''' <summary>
        ''' TreeNode‚ھ•\ژ¦‚·‚é•¶ژڑ—ٌ‚ًƒĒƒXƒg‚©‚çژو“¾‚µپATree‚ة—^‚¦‚é
        ''' </summary>
        ''' <param name="enmNodeType">Node‚جڈَ‘ش</param>
        ''' <param name="intFunctionItem">Function Item</param>
        ''' <remarks></remarks>
        Private Sub SetNodeText(ByVal enmNodeType As NodeType, ByVal intFunctionItem As Integer)

            ' The label is rebuilt from scratch on each call, so repeated calls don't pile up
            ' suffixes.
            Dim strSb As New System.Text.StringBuilder
            ' Stays Nothing unless the node already carries its own NodeFont.
            Dim theNodeFont As Font = Nothing
            ' A missing node in the slot makes the call a no-op: no text, font or flag change
            ' happens here.
            If Not (FunctionNodeArray(intFunctionItem) Is Nothing) Then

                'uFunction’Pˆت••ٌچگvƒZƒbƒg
                strSb.Append(FunctionStringArray(intFunctionItem))

                ' FunctionNodeArray and FunctionStringArray are read at the same index, so the two
                ' arrays must line up entry for entry.
                Dim theTreeNode As TreeNode = FunctionNodeArray(intFunctionItem)

                Select Case enmNodeType

                    Case NodeType.Normal
                        ' A node without NodeFont keeps its font. Otherwise each state builds a
                        ' new Font from its name and size.
                        If Not (theTreeNode.NodeFont Is Nothing) Then theNodeFont = New System.Drawing.Font(theTreeNode.NodeFont.Name, theTreeNode.NodeFont.Size, FontStyle.Regular)

                    Case NodeType.Edited
                        strSb.Append("(")
                        strSb.Append(Me.myEditedResource)
                        strSb.Append(")")
                        ' Appends as many spaces as the label already has, doubling its length.
                        ' Text drawn in a bold NodeFont can run wider than the node's measured
                        ' width, and the padding gives it room.
                        strSb.Append(Space(Len(strSb.ToString)))
                        If Not (theTreeNode.NodeFont Is Nothing) Then theNodeFont = New System.Drawing.Font(theTreeNode.NodeFont.Name, theTreeNode.NodeFont.Size, FontStyle.Bold)

                    ' Same build as Edited but uses the error resource, and the font below is bold
                    ' italic rather than bold.
                    Case NodeType.OnError
                        strSb.Append("(")
                        strSb.Append(Me.myErrorResource)
                        strSb.Append(")")
                        strSb.Append(Space(Len(strSb.ToString)))
                        ' Each state makes a new Font from the node's current font name and size,
                        ' so only the style changes between states.
                        If Not (theTreeNode.NodeFont Is Nothing) Then theNodeFont = New System.Drawing.Font(theTreeNode.NodeFont.Name, theTreeNode.NodeFont.Size, FontStyle.Bold Or FontStyle.Italic)

                End Select

                ' Only nodes that already had their own font are restyled. Nodes that use the
                ' TreeView's font keep it, so the bold and italic styles never reach them.
                If Not (theTreeNode.NodeFont Is Nothing) Then theTreeNode.NodeFont = theNodeFont
                theTreeNode.Text = strSb.ToString()
                theTreeNode = Nothing

            End If

        End Sub

#End Region

#Region " Publicƒپƒ\ƒbƒh "

        ''' <summary>
        ''' ‘—گMƒ‚پ[ƒh‚جگف’èƒ{ƒ^ƒ“‚ھ—LŒّ‚©ƒ`ƒFƒbƒN
        ''' </summary>
        ''' <param name="strSendGroup">‘—گMƒOƒ‹پ[ƒvپi”Cˆ325e‚ب‚çپ@“ث—Lˆ±گ”‚©‚ç‚ج’l‚âƒzƒXƒgژg—p”غ‚©‚ç‚ج’l‚إپj</param>
        ''' <param name="strSendMode">‘—گMƒ‚پ[ƒh</param>
        ''' <param name="objDeviceInfo">ƒfƒoƒCƒX</param>
        ''' <returns>”»’èŒ‹‰ت</returns>
        ''' <remarks></remarks>
        Public Function IsEnableSendMode(ByVal strSendGroup As String, _
                                       ByVal strSendMode As String, _
                                       ByVal objDeviceInfo As CDevice, _
                                       Optional ByVal objProgramKey As Device.Address.CProgramKey = Nothing) As Boolean

            ' A "DoNotCare" group passes before the mode is looked at, so any mode, even an
            ' unknown one, is enabled.
            Select Case strSendGroup

                Case "DoNotCare"
                    Return True

            End Select

            ' strSendGroup is passed on only to the Ftp, Smb and Fax checks; the other modes
            ' ignore the group.
            Select Case strSendMode

                Case "Email"
                    ' EMail‘خ‰‡‚ة”»’è
                    Return Me.IsSupportEmail(objDeviceInfo)

                ' With group "Fax" this returns False whatever the device supports.
                Case "Ftp"
                    ' FTP‘خ‰‡‚ة”»’è
                    Return Me.IsSupportFtp(objDeviceInfo, strSendGroup)

                Case "Smb"
                    ' SMB‘خ‰‡‚ة”»’è
                    Return Me.IsSupportSmb(objDeviceInfo, strSendGroup)

                ' IsSupportFax returns False for any non-empty group, so only an empty group
                ' reaches the device check.
                Case "Fax"
                    ' FAX‘خ‰‡‚ة”»’è
                    Return Me.IsSupportFax(objDeviceInfo, strSendGroup)

                Case "Box"
                    ' BOX‘خ‰‡‚ة”»’è
                    Return Me.IsSupportBox(objDeviceInfo)

                Case "Ifax"
                    ' IFax‘خ‰‡‚ة”»’è
                    Return Me.IsSupportIfax(objDeviceInfo)

                Case "SipFax"
                    ' Sdfax‘خ‰‡‚ة”»’è
                    Return Me.IsSupportSipFax(objDeviceInfo)

                Case "IPAddressFax"
                    ' IPAddressFax‘خ‰‡‚ة”»’è
                    Return Me.IsSupportIPAddressFax(objDeviceInfo)

                Case "BoxFiery"
                    Return Me.IsSupportBoxFiery(objDeviceInfo)

                Case "BoxBody"
                    Return Me.IsSupportBoxBody(objDeviceInfo)

                Case "None"
                    Return True

                Case "Abbr"
                    ' objProgramKey is needed only for Abbr and GroupAbbr; with the default
                    ' Nothing, these checks hit an exception and return False.
                    Return Me.IsSupportAbbr(objProgramKey, objDeviceInfo)

                Case "GroupAbbr"
                    ' Enabled if at least one member of the referenced group has an enabled send
                    ' mode.
                    Return Me.IsSupportGroup(objProgramKey, objDeviceInfo)

                Case "WebDav"
                    Return Me.IsSupportWebDAV(objDeviceInfo)

            End Select

            ' Any mode name not listed above, including Nothing, is treated as unsupported.
            Return False

        End Function

        ''' <summary>
        ''' ‘—گMƒOƒ‹پ[ƒv‚жگف’èƒ{ƒ^ƒ“‚ھ—LŒّ‚©ƒ`ƒFƒbƒN
        ''' </summary>
        ''' <param name="objDeviceInfo"></param>
        ''' <param name="strSendGroup">‘—گMƒOƒ‹پ[ƒv</param>
        ''' <returns>”»’èŒ‹‰ت</returns>
        ''' <remarks></remarks>
        Public Function IsEnableSendGroup(ByVal objDeviceInfo As CDevice, ByVal strSendGroup As String) As Boolean

            ' Only "Scan" and "Fax" are handled. Any other group leaves the Select without a
            ' Return, so the function gives the Boolean default, False.
            Select Case strSendGroup

                Case "Scan"
                    Return objDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportScan

                Case "Fax"
                    ' Fax counts as enabled either through the device's own fax support or through
                    ' its prefix/suffix system connection. Unlike the IsSupport functions, there
                    ' is no Try here, so a broken device chain throws to the caller.
                    Return objDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportFax OrElse _
                    (objDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SystemConnection.IsPrefixSuffix)
            End Select

        End Function

        ''' <summary>
        ''' EMail‘خ‰‡‚ة”»’è
        ''' </summary>
        ''' <param name="objDeviceInfo">‘خڈغƒfƒoƒCƒX</param>
        ''' <returns>×Ø¸¯پF‘خ‰‡پ^×ھ²¸¯پF‘خ‰‡ٹO</returns>
        ''' <remarks></remarks>
        Public Function IsSupportEmail(ByVal objDeviceInfo As CDevice) As Boolean

            ' Walking the With chain is the only test: if any object on the path is missing, the
            ' exception gives False; otherwise the result is True.
            Try
                ' Emailƒگƒ‹ƒoƒbƒNگف’èƒ{ƒ^ƒ“گف’è’l ‚ج‘خ‰‡ƒ`ƒFƒbƒN
                With objDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction
                    Return True
                End With

            Catch ex As Exception
                Return False
            Finally
            End Try

        End Function

        ''' <summary>
        ''' FTP‘خ‰‡‚ة”»’è
        ''' </summary>
        ''' <param name="objDeviceInfo">‘خڈغƒfƒoƒCƒX</param>
        ''' <param name="strSendGroup">‘—گMƒOƒ‹پ[ƒv</param>
        ''' <returns>×Ø¸¯پF‘خ‰‡پ^×ھ²¸¯پF‘خ‰‡ٹO</returns>
        ''' <remarks></remarks>
        Public Function IsSupportFtp(ByVal objDeviceInfo As CDevice, ByVal strSendGroup As String) As Boolean

            ' The "Fax" group is refused before the device is read.
            Try
                'test-S 20101115
                If strSendGroup = "Fax" Then
                    Return False
                End If
                'test-E 20101115


                ' -> IsEnableSendMode IsEnableSendGroup‚إ”»’è
                Dim tempFtpIsSupported As Boolean = objDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportScan
                ' FTP availability follows the device's scan support; there is no FTP-specific
                ' flag.
                Return tempFtpIsSupported

            Catch ex As Exception
                Return False
            Finally
            End Try

        End Function


        ''' <summary>
        ''' Returns True for any device, because the argument is never read.
        ''' </summary>
        Public Function IsSupportWebDAV(ByVal objDeviceInfo As CDevice) As Boolean

            Try
                Return True

            Catch ex As Exception
                Return False
            Finally
            End Try

        End Function

        ''' <summary>
        ''' SMB‘خ‰‡‚ة”»’è
        ''' </summary>
        ''' <param name="objDeviceInfo">‘خڈغƒfƒoƒCƒX</param>
        ''' <param name="strSendGroup">‘—گMƒOƒ‹پ[ƒv</param>
        ''' <returns>×Ø¸¯پF‘خ‰‡پ^×ھ²¸¯پF‘خ‰‡ٹO</returns>
        ''' <remarks></remarks>
        Public Function IsSupportSmb(ByVal objDeviceInfo As CDevice, ByVal strSendGroup As String) As Boolean

            ' Same rule as IsSupportFtp: the "Fax" group is refused, and SMB otherwise follows
            ' scan support.
            Try
                'test-S 20101115
                If strSendGroup = "Fax" Then
                    Return False
                End If
                'test-E 20101115

                ' -> IsEnableSendMode IsEnableSendGroup‚إ”»’è
                Dim tempSmbIsSupported As Boolean = objDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportScan
                Return tempSmbIsSupported

            Catch ex As Exception
                Return False
            Finally
            End Try

        End Function


        ''' <summary>
        ''' FAX‘خ‰‡‚ة”»’è
        ''' </summary>
        ''' <param name="objDeviceInfo">‘خڈغƒfƒoƒCƒX</param>
        ''' <param name="strSendGroup">‘—گMƒOƒ‹پ[ƒv</param>
        ''' <returns>×Ø¸¯پF‘خ‰‡پ^×ھ²¸¯پF‘خ‰‡ٹO</returns>
        ''' <remarks></remarks>
        Public Function IsSupportFax(ByVal objDeviceInfo As CDevice, ByVal strSendGroup As String) As Boolean

            Try
                ' Without native fax support, the result falls back to IsSupportPrefixSuffix; with
                ' native fax support it is True.
                If strSendGroup = "" Then
                    Dim tempFaxIsSupported As Boolean = objDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportFax
                    If tempFaxIsSupported = False Then
                        'FAXگف’è–³‚µ
                        Return Me.IsSupportPrefixSuffix(objDeviceInfo)
                    Else
                        Return True
                    End If
                Else
                    Return False
                End If

            Catch ex As Exception
                Return False
            Finally
            End Try

        End Function

        ''' <summary>
        ''' 2ڈ•ژè‘¤FAX‘خ‰‡‚ة”»’è
        ''' </summary>
        ''' <param name="objDeviceInfo">‘خڈغƒfƒoƒCƒX</param>
        ''' <param name="strSendGroup">‘—گMƒOƒ‹پ[ƒv</param>
        ''' <returns>×Ø¸¯پF‘خ‰‡پ^×ھ²¸¯پF‘خ‰‡ٹO</returns>
        ''' <remarks></remarks>
        Public Function IsSupportFax2nd(ByVal objDeviceInfo As CDevice, ByVal strSendGroup As String) As Boolean

            ' Same group rule as IsSupportFax, but it reads the second-line fax flag and has no
            ' prefix/suffix fallback.
            Try
                If strSendGroup = "" Then

                    Dim tempFax2ndIsSupported As Boolean = objDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportFax2nd
                    Return tempFax2ndIsSupported
                Else
                    Return False
                End If

            Catch ex As Exception
                Return False
            Finally
            End Try

        End Function


        ''' <summary>
        ''' BOX‘خ‰‡‚ة”»’è
        ''' </summary>
        ''' <param name="objDeviceInfo">‘خڈغƒfƒoƒCƒX</param>
        ''' <returns>×Ø¸¯پF‘خ‰‡پ^×ھ²¸¯پF‘خ‰‡ٹO</returns>
        ''' <remarks></remarks>
        Public Function IsSupportBox(ByVal objDeviceInfo As CDevice) As Boolean

            ' Returns True for any device, because the argument is never read.
            Try
                Return True

            Catch ex As Exception
                Return False
            Finally
            End Try

        End Function

        ''' <summary>
        ''' Any exception on the way to the HDD option, such as a missing object, yields False
        ''' rather than propagating.
        ''' </summary>
        Public Function IsHddInstalled(ByVal objDeviceInfo As CDevice) As Boolean
            Dim bolBool As Boolean
            Try
                bolBool = objDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled

            Catch ex As Exception
                bolBool = False
            End Try

            Return bolBool
        End Function

        ' GD-Box 20121025 For Body.S
        ''' <summary>
        ''' BOX‘خ‰‡(ژہ‘•)‚ة”»’è
        ''' </summary>
        ''' <param name="objDeviceInfo">‘خڈغƒfƒoƒCƒX</param>
        ''' <returns>×Ø¸¯پF‘خ‰‡پ^×ھ²¸¯پF‘خ‰‡ٹO</returns>
        ''' <remarks></remarks>
        Public Function IsSupportBoxBody(ByVal objDeviceInfo As CDevice) As Boolean
            ' Returns False for every device, so "BoxBody" in IsEnableSendMode is never enabled.
            Try
                ' BOX(ژہ‘•)‘خ‰‡‚ة”»’èپ©’ٌگ‡‚¹”»’è‚ھ‚ب‚¢‚½‚ك -> پuژہ‘•–¢‘خ‰‡پv
                Return False

            Catch ex As Exception
                Return False
            End Try

        End Function
        ' GD-Box 20121025 For Body.E

        ''' <summary>
        ''' BOX(Fiery)‘خ‰‡‚ة”»’è
        ''' </summary>
        ''' <param name="objDeviceInfo">‘خڈغƒfƒoƒCƒX</param>
        ''' <returns>×Ø¸¯پF‘خ‰‡پ^×ھ²¸¯پF‘خ‰‡ٹO</returns>
        ''' <remarks></remarks>
        Public Function IsSupportBoxFiery(ByVal objDeviceInfo As CDevice) As Boolean
            ' Returns False for every device, so "BoxFiery" in IsEnableSendMode is never enabled.
            Try
                ' DO NOT SUPPORT BOX2.0 (FIERY) -> 
                Return False

            Catch ex As Exception
                Return False
            End Try

        End Function

        ''' <summary>
        ''' IFax‘خ‰‡‚ة”»’è
        ''' </summary>
        ''' <param name="objDeviceInfo">‘خڈغƒfƒoƒCƒX</param>
        ''' <returns>×Ø¸¯پF‘خ‰‡پ^×ھ²¸¯پF‘خ‰‡ٹO</returns>
        ''' <remarks></remarks>
        Public Function IsSupportIfax(ByVal objDeviceInfo As CDevice) As Boolean

            ' Reads the IFax support flag directly; a broken chain gives False.
            Try
                Return objDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportIfax

            Catch ex As Exception
                Return False
            End Try


        End Function

        ''' <summary>
        ''' Sip Fax‘خ‰‡‚ة”»’è
        ''' </summary>
        ''' <param name="objDeviceInfo">‘خڈغƒfƒoƒCƒX</param>
        ''' <returns>×Ø¸¯پF‘خ‰‡پ^×ھ²¸¯پF‘خ‰‡ٹO</returns>
        ''' <remarks></remarks>
        Public Function IsSupportSipFax(ByVal objDeviceInfo As CDevice) As Boolean

            ' All three conditions must hold: fax support, SIP adapter support, and a network fax
            ' type of exactly "SipFax". The first one that fails returns False.
            Try
                With objDeviceInfo.DeviceData.DeviceAdminSetting
                    If .DeviceDetailInfo.SupportFunction.IsSupportFax Then
                        If .DeviceDetailInfo.SupportFunction.IsSupportSipAdapter Then
                            ' The type is read from the device's permanent network-fax setting,
                            ' not from its capability data.
                            If .PermanentSetting.NetworkFaxPermanentInf.NetworkFaxSetting.TypeInfo = "SipFax" Then
                                Return True
                            Else
                                Return False
                            End If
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

        ''' <summary>
        ''' IPAddressFax‘خ‰‡‚ة”»’è
        ''' </summary>
        ''' <param name="objDeviceInfo">‘خڈغƒfƒoƒCƒX</param>
        ''' <returns>×Ø¸¯پF‘خ‰‡پ^×ھ²¸¯پF‘خ‰‡ٹO</returns>
        ''' <remarks></remarks>
        Public Function IsSupportIPAddressFax(ByVal objDeviceInfo As CDevice) As Boolean

            ' Needs fax support, and the permanent network-fax type must be exactly
            ' "IPAddressFax"; unlike SipFax, no adapter flag is checked.
            Try
                With objDeviceInfo.DeviceData.DeviceAdminSetting
                    If .DeviceDetailInfo.SupportFunction.IsSupportFax Then
                        ' The two fax-type checks read the same setting, so one device can satisfy
                        ' at most one of SipFax and IPAddressFax.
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

        ''' <summary>
        ''' Abbr‘خ‰‡‚ة”»’è
        ''' </summary>
        ''' <param name="objProgramKey">‘خڈغProgramKey</param>
        ''' <param name="objDeviceInfo">ƒfƒoƒCƒXڈî•ٌ</param>
        ''' <returns>×Ø¸¯پF‘خ‰‡پ^×ھ²¸¯پF‘خ‰‡ٹO</returns>
        ''' <remarks></remarks>
        Public Function IsSupportAbbr(ByVal objProgramKey As Device.Address.CProgramKey, ByVal objDeviceInfo As CDevice) As Boolean
            ' Nothing for objProgramKey, a non-numeric number or an out-of-range index all end in
            ' the Catch and return False.
            Try
                ' Abbreviation numbers are held as 1-based strings.
                Dim strAbbrNo As String = objProgramKey.SendConfiguration.AddressInfo.AbbrNo

                ' Converts to a zero-based index: AbbrNo "5" selects AbbrCollection(4).
                With objDeviceInfo.DeviceData.Address.AbbrCollection(CType(strAbbrNo, Integer) - 1)
                    ' The group is passed as empty, so the Ftp and Smb checks don't refuse and Fax
                    ' goes on to the device test. If the entry's own mode is "Abbr" or
                    ' "GroupAbbr", the nested call gets Nothing as its program key and so returns
                    ' False.
                    If Me.IsEnableSendMode("", .SendConfiguration.AddressInfo.SendMode, objDeviceInfo, Nothing) Then
                        '‘Š•؟‘—گMƒ‚پ[ƒh‚ھ‘خ‰‡ƒpƒ‰ƒپپ[ƒ^''‘—گMƒ‚پ[ƒh
                        Return True
                    Else
                        '‘Š•؟‘—گMƒ‚پ[ƒh‚ھ–¢‘خ‰‡ -> OFF‚إڈ‘‚«ڈo‚µ
                        Return False
                    End If
                End With
            Catch ex As Exception
                Return False
            End Try

        End Function

        ''' <summary>
        ''' Group‘خ‰‡‚ة”»’è
        ''' </summary>
        ''' <param name="objProgramKey">‘خڈغProgramKey</param>
        ''' <param name="objDeviceInfo">ƒfƒoƒCƒXڈî•ٌ</param>
        ''' <returns>×Ø¸¯پF‘خ‰‡پ^×ھ²¸¯پF‘خ‰‡ٹO</returns>
        ''' <remarks></remarks>
        Public Function IsSupportGroup(ByVal objProgramKey As Device.Address.CProgramKey, ByVal objDeviceInfo As CDevice) As Boolean
            ' Result: True if any member abbreviation has an enabled send mode; False otherwise or
            ' on any exception.
            Try
                Dim strAbbrNoOfGroupAbbr As String
                Dim strGroupAbbrNo As String = objProgramKey.SendConfiguration.AddressInfo.GroupAbbrNo

                ' GroupAbbrNo is 1-based too: "3" selects GroupAbbrCollection(2).
                With objDeviceInfo.DeviceData.Address.GroupAbbrCollection(CType(strGroupAbbrNo, Integer) - 1)
                    '‘g گز گيڈى“oک^ Abbr No.‚ج’l‚ھ‘S‚ؤV‘êگl‚¢‘˜گMƒ‚پ[ƒh‚جڈêچ‡
                    For Each strAbbrNoOfGroupAbbr In .AbbrNoList
                        ' Each member number is turned into a zero-based AbbrCollection index and
                        ' that entry's mode is checked with an empty group. The first success
                        ' returns True at once.
                        If Me.IsEnableSendMode("", objDeviceInfo.DeviceData.Address.AbbrCollection(CType(strAbbrNoOfGroupAbbr, Integer) - 1).SendConfiguration.AddressInfo.SendMode, objDeviceInfo) Then
                            'V‘êگl‚¢—v‘f‚ھ‚ ‚é‚©’ژ‚¾@-> ON
                            Return True
                        End If
                    Next
                End With

            Catch ex As Exception
                ' An exception raised before any member succeeds, such as a bad member number,
                ' makes the whole group unsupported.
                Return False
            End Try

            ' Reached when the group has no members or none of their modes is enabled.
            Return False

        End Function

        ''' <summary>
        ''' Trackƒ^ƒCƒv‚ھPassword‚©”»’ف
        ''' </summary>
        ''' <param name="objDeviceInfo">ƒfƒoƒCƒX</param>
        ''' <returns>”»’èŒ‹‰ت</returns>
        ''' <remarks></remarks>
        Public Function IsTrackTypePassword(ByVal objDeviceInfo As CDevice) As Boolean

            ' There is no Try, so a missing Authentication or AuthSetting throws to the caller
            ' instead of giving False.
            If objDeviceInfo.DeviceData.Authentication.AuthSetting.SimpleAuthenticateMode = Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackPasswordOnly Then

                Return True

            Else

                Return False

            End If

        End Function

        ''' <summary>
        ''' Authƒ^ƒCƒv‚ھServer‚©”»’ف
        ''' </summary>
        ''' <param name="objDeviceInfo">ƒfƒoƒCƒX</param>
        ''' <param name="bFlg">True:151:Polusa’ٌ’l@False:150:Device & Server</param>
        ''' <returns>”»’èŒ‹‰ت</returns>
        ''' <remarks></remarks>
        Public Function IsAuthTypeServer(ByVal objDeviceInfo As CDevice, ByVal bFlg As Boolean) As Boolean

            ' "Server" is True whatever bFlg is. For "DeviceAndServer" the result is bFlg itself,
            ' and any other type is False.
            If objDeviceInfo.DeviceData.Authentication.AuthSetting.AuthMode.AuthType = "Server" Then
                Return True

            ElseIf objDeviceInfo.DeviceData.Authentication.AuthSetting.AuthMode.AuthType = "DeviceAndServer" Then


                ' The caller picks, through bFlg, whether the combined mode counts as server
                ' authentication.
                If bFlg = True Then
                    '...True:151:Polusa’ٌ’l
                    Return True
                Else
                    '...False:150:Device & Server
                    Return False
                End If
            End If

            ' Reached for any AuthType other than "Server" or "DeviceAndServer".
            Return False

        End Function

        ''' <summary>
        ''' Authƒ^ƒCƒv‚ھServer‚©”»’ف
        ''' </summary>
        ''' <param name="objDeviceInfo">ƒfƒoƒCƒX</param>
        ''' <returns>”»’èŒ‹‰ت</returns>
        ''' <remarks></remarks>
        Public Function IsAuthTypeServerWithDefaultAuthType(ByVal objDeviceInfo As CDevice) As Boolean

            ' Like IsAuthTypeServer, but the device's own DefaultAuthType settles the
            ' "DeviceAndServer" case instead of a caller flag.
            If objDeviceInfo.DeviceData.Authentication.AuthSetting.AuthMode.AuthType = "Server" Then
                Return True

            ElseIf objDeviceInfo.DeviceData.Authentication.AuthSetting.AuthMode.AuthType = "DeviceAndServer" Then
                ' Only an exact "Device" default gives False; any other default value counts as
                ' server, e.g. "Server" gives True.
                If objDeviceInfo.DeviceData.Authentication.AuthSetting.AuthMode.DefaultAuthType = "Device" Then
                    Return False
                Else
                    Return True
                End If
            End If

            Return False

        End Function

        ''' <summary>
        ''' Authƒ^ƒCƒv‚ھDevice & Server‚©”»’ف
        ''' </summary>
        ''' <param name="objDeviceInfo">ƒfƒoƒCƒX</param>
        ''' <param name="strDefault">‰ً“Çژز”»’èƒLپ[i[DefaultAuthType]@:STRING</param>
        ''' <returns>”»’èŒ‹‰ت</returns>
        ''' <remarks></remarks>
        Public Function IsAuthTypeDeviceAndServer(ByVal objDeviceInfo As CDevice, ByRef strDefault As String) As Boolean

            ' strDefault is written only when this returns True, so after a False result the
            ' caller's variable keeps its old value.
            If objDeviceInfo.DeviceData.Authentication.AuthSetting.AuthMode.AuthType = "DeviceAndServer" Then
                ' Passes the default type back through the ByRef argument so the caller can tell
                ' which side the combined mode prefers.
                strDefault = objDeviceInfo.DeviceData.Authentication.AuthSetting.AuthMode.DefaultAuthType
                Return True
            End If

            ' Reached for every AuthType except "DeviceAndServer", including "Server".
            Return False

        End Function

        ''' <summary>
        ''' Track‚ھ True‚©”»’ف
        ''' </summary>
        ''' <param name="objDeviceInfo">ƒfƒoƒCƒX</param>
        ''' <returns>”»’èŒ‹‰ت</returns>
        ''' <remarks></remarks>
        Public Function IsTrackOnWith(ByVal objDeviceInfo As CDevice) As Boolean

            ' Only the exact value "OnWithUserAuthentication" counts; there is no Try, so a
            ' missing object throws.
            If objDeviceInfo.DeviceData.Authentication.AuthSetting.TrackMode.TrackType = "OnWithUserAuthentication" Then
                Return True
            End If

            Return False

        End Function

        ''' <summary>
        ''' میڈصƒ{ƒ^ƒ“‚جNG/OK‚ًگط‚è‘ض‚¦‚é
        ''' </summary>
        ''' <param name="blnEnabled"></param>
        ''' <remarks></remarks>
        Public Sub SetEnabledWriteButton(ByVal blnEnabled As Boolean)

            ' The write button and the device view's menu item are set together so both ways of
            ' writing to the device stay enabled or disabled as one.
            Me.myWriteButton.Enabled = blnEnabled
            Me.myFDeviceView.mnuWriteToDevice.Enabled = blnEnabled

        End Sub

#End Region

    End Class

End Namespace
