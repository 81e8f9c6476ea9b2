' Keeps the settings TreeView in step with a loaded device: for the authentication and
' address-book sections it marks each entry as normal, edited or in error, then marks the
' section's parent node with the worst state among its children, and it also answers which send
' groups and send modes a device supports. UpdateAuthTree and UpdateAddressTree pass pieces of the
' device data to per-section Check methods, which ask the Utility helpers for error and edit
' status, set the shared myIsErrorNode and myIsEditedNode flags at a fixed index and call
' SetNodeText. SetNodeText rebuilds a node's label from FunctionStringArray with an edited or
' error marker and switches its font style. The parent is set only after all child checks, because
' IsAuthSettingError, IsAddressSettingError and their edited counterparts read those flags. The
' IsSupport functions read the device's SupportFunction flags and network settings and turn any
' exception into False.
Imports System.Text
Imports System.Windows.Forms
Imports DRADEVIO.bt.psa.v4.DataObjectV345
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth

Namespace GUI
    Partial Public Class CParameterInfo

#Region "Function Node Member Variables"
#End Region

#Region "User Setting Node Member Variables"

#End Region

#Region "Node State Member Variables"
#End Region

#Region "Function Node Manipulation Functions"

        ''' -------------------------------------------------------------------------------
        ''' <overloads>
        ''' Converts a program-defined node type into an array index
        ''' </overloads>
        ''' <summary>
        ''' Converts a program-defined node type into an array index
        ''' </summary>
        ''' <param name="enmFunctionTreeNodeType">
        ''' Program-defined enumeration of the function node type
        ''' </param>
        ''' <returns>
        ''' Array index corresponding to the enumeration
        ''' </returns>
        ''' <remarks>
        ''' The links between these items are fragile.  It would be more reliable
        ''' if the enumeration actually stored the index into the function arrays.
        ''' </remarks>
        '''-------------------------------------------------------------------------------
        Private Function NodeToIndex(ByVal enmFunctionTreeNodeType As CGsMiOpPh10PluginTypes.FunctionTreeNodeType) As Integer
            Dim intFunctionValueIndex As Integer

            ' Starts at -1, so a type that is not in FunctionValueArray, or an empty array whose
            ' UBound is -1, returns -1; callers must check for it before indexing.
            NodeToIndex = -1

            ' Linear scan from index 0; Exit For keeps the first match, so if a type appears twice
            ' the lower index wins.
            For intFunctionValueIndex = 0 To UBound(FunctionValueArray)
                If FunctionValueArray(intFunctionValueIndex) = enmFunctionTreeNodeType Then
                    NodeToIndex = intFunctionValueIndex
                    Exit For
                End If
            Next intFunctionValueIndex
        End Function

#End Region

#Region "Function Node UPDATE"
        ''' -------------------------------------------------------------------------------
        ''' <overloads>
        ''' update auth tree node icon and text color
        ''' </overloads>
        ''' <summary>
        ''' Update auth tree node icon and text color
        ''' from loaded data
        ''' Tree Structure:
        ''' - Device Auth Setting for 5250  ... FunctionTreeAuthSetting
        ''' - Track ... FunctionTreeTrackSetting
        ''' </summary>
        ''' <param name="objDevice">
        ''' Loaded Device object
        ''' </param>
        ''' <returns>
        ''' None
        ''' </returns>
        ''' <remarks>
        ''' 2008.03.07 Added code to handle the Object on which was made a DeepCopy object.
        ''' </remarks>
        '''-------------------------------------------------------------------------------
        Private Sub UpdateAuthTree(ByVal objDevice As CDevice)
            ' The four section checks run first because the parent decision below reads the flags
            ' they set. Any exception, such as a Nothing along the DeviceData.Authentication
            ' chain, lands in the empty Catch, which skips the remaining checks and the parent
            ' update without notice.
            Try
                '2008.03.07 2008.03.07 2008.03.07
                '元データをコピーオブジェクトに置き換え
                With objDevice

                    '認証設定
                    CheckAuthSettingUpdate(.DeviceData.Authentication.AuthSetting)

                    'トラック情報
                    CheckTrackUpdate(.DeviceData.Authentication.TrackCollection)

                    'ユーザー情報
                    CheckUserUpdate(.DeviceData.Authentication.UserCollection)

                    'Auth server情報
                    CheckAuthServerSettingUpdate(.DeviceData.Authentication.AuthSetting.AuthMode.ServerSetting)

                End With
                '2008.03.07 2008.03.07 2008.03.07

                '---- Set display of parent node: 5215 Auth Setting
                '---- こうすればAuth系でerrorが発生したことがわかる。
                If IsAuthSettingError() Then '該当親ノードでエラーがあれば
                    ' Index 4 is both the auth-setting entry and the parent shown here;
                    ' CheckAuthSettingUpdate only sets its flags, so its text and font come from
                    ' this aggregate. Error wins over Edited: an edited track (5) plus an
                    ' erroneous user list (6) shows the parent as error.
                    SetNodeText(NodeType.OnError, 4)
                ElseIf IsAuthSettingEdited() Then '該当親ノードで編集があれば
                    SetNodeText(NodeType.Edited, 4)
                Else
                    SetNodeText(NodeType.Normal, 4)
                End If
            Catch oExcept As Exception
            End Try
        End Sub

        ''' <summary>
        ''' True when any of the four auth-section error flags is set; OrElse stops at the first
        ''' True. This file only ever sets these flags to True and never clears them.
        ''' </summary>
        Private Function IsAuthSettingError() As Boolean
            If myIsErrorNode(4) OrElse _
               myIsErrorNode(TreeItem_AuthModeServer) OrElse _
               myIsErrorNode(5) OrElse _
               myIsErrorNode(6) Then
                Return True
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' Same four indices as IsAuthSettingError but reading the edited flags; it is consulted
        ''' only after the error test has come back False.
        ''' </summary>
        Private Function IsAuthSettingEdited() As Boolean
            If myIsEditedNode(4) OrElse _
               myIsEditedNode(TreeItem_AuthModeServer) OrElse _
               myIsEditedNode(5) OrElse _
               myIsEditedNode(6) Then
                Return True
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' 認証設定に対してエラー、修正チェックをする
        ''' </summary>
        Private Sub CheckAuthSettingUpdate(ByVal objAuthSetting As Device.UserAuth.CAuthSetting)
            ' Unlike the other Check methods it calls no SetNodeText, since node 4 is redrawn from
            ' the combined flags at the end of UpdateAuthTree. Error is tested first, so a setting
            ' that is both erroneous and edited sets only the error flag.
            If Utility.CAuthSetting.IsError(objAuthSetting) Then
                'エラー情報がある場合

                myIsErrorNode(4) = True
            ElseIf Utility.CAuthSetting.IsEdited(objAuthSetting) Then
                '編集情報がある場合

                myIsEditedNode(4) = True
            End If
        End Sub

        ''' <summary>
        ''' トラック情報に対してエラー、修正チェックをする
        ''' </summary>
        Private Sub CheckTrackUpdate(ByVal objTrackCollection As Device.UserAuth.CTrackInfoCollection)
            Dim intFuncIndex As Integer

            ' Index 5 ties the track collection to its tree entry and to the slot read by
            ' IsAuthSettingError and IsAuthSettingEdited; changing one requires changing the
            ' others.
            intFuncIndex = 5

            ' Error takes precedence over edited; the Normal branch sets no flag, so any value
            ' already in the flag arrays is left as it was.
            If Utility.CTrack.IsError(objTrackCollection) Then
                'エラー情報がある場合

                SetNodeText(NodeType.OnError, intFuncIndex)
                myIsErrorNode(intFuncIndex) = True
            ElseIf Utility.CTrack.IsEdited(objTrackCollection) Then
                '編集情報がある場合

                SetNodeText(NodeType.Edited, intFuncIndex)
                myIsEditedNode(intFuncIndex) = True
            Else
                SetNodeText(NodeType.Normal, intFuncIndex)
            End If
        End Sub

        ''' <summary>
        ''' ユーザー情報に対してエラー、修正チェックをする
        ''' </summary>
        Private Sub CheckUserUpdate(ByVal objUserCollection As Device.UserAuth.CUserInfoCollection)
            Dim intFuncIndex As Integer

            ' Index 6 is the user-information slot, also read by both auth aggregate checks.
            intFuncIndex = 6

            If Utility.CUser.IsError(objUserCollection) Then
                'エラー情報がある場合

                SetNodeText(NodeType.OnError, intFuncIndex)
                myIsErrorNode(intFuncIndex) = True
            ElseIf Utility.CUser.IsEdited(objUserCollection) Then
                '編集情報がある場合

                SetNodeText(NodeType.Edited, intFuncIndex)
                myIsEditedNode(intFuncIndex) = True
            Else
                SetNodeText(NodeType.Normal, intFuncIndex)
            End If
        End Sub

        ''' <summary>
        ''' Auth Server Setting に対してエラー、修正チェックをする
        ''' </summary>
        Private Sub CheckAuthServerSettingUpdate(ByVal objServerSetting As Device.UserAuth.Parameter.CServerSetting)
            Dim intFuncIndex As Integer

            ' Uses the TreeItem_AuthModeServer constant rather than a literal; the same constant
            ' appears in both auth aggregates, so this node's state propagates to parent 4.
            intFuncIndex = TreeItem_AuthModeServer

            If Utility.CAuthServerSetting.IsError(objServerSetting) Then
                'エラー情報がある場合
                SetNodeText(NodeType.OnError, intFuncIndex)
                myIsErrorNode(intFuncIndex) = True

            ElseIf Utility.CAuthServerSetting.IsEdited(objServerSetting) Then
                '編集情報がある場合
                SetNodeText(NodeType.Edited, intFuncIndex)
                myIsEditedNode(intFuncIndex) = True
            Else
                SetNodeText(NodeType.Normal, intFuncIndex)
            End If

        End Sub

        ''' -------------------------------------------------------------------------------
        ''' <overloads>
        ''' update Address tree node icon and text color
        ''' </overloads>
        ''' <summary>
        ''' Update Address tree node icon and text color
        ''' from loaded data
        ''' Tree Structure:
        '''  Address Tree No.5010
        ''' - Abbreviated ... FunctionTreeAbbr
        ''' - GroupAbbreviated ... FunctionTreeGroupAbbr
        ''' - Program key button ... FunctionTreeProgramKey
        ''' - Address Setting for 5250 ... FunctionTreeAdminSetting, 
        ''' </summary>
        ''' <param name="objDevice">
        ''' Loaded Device object
        ''' </param>
        ''' <returns>
        ''' None
        ''' </returns>
        ''' <remarks>
        ''' </remarks>
        '''-------------------------------------------------------------------------------
        Private Sub UpdateAddressTree(ByVal objDevice As CDevice)
            ' Same pattern as UpdateAuthTree with parent index 7: six child checks set their flags
            ' before IsAddressSettingError and IsAddressSettingEdited read them, and an exception
            ' ends the update silently in the empty Catch.
            Try

                '2008.03.07 2008.03.07 2008.03.07
                '元データをコピーオブジェクトに置き換え
                With objDevice

                    'Abbr
                    CheckAbbrUpdate(.DeviceData.Address.AbbrCollection)
                    CheckGroupAbbrUpdate(.DeviceData.Address.GroupAbbrCollection)
                    CheckProgramKeyUpdate(.DeviceData.Address.ProgramKeyCollection)

                    ' The edited test for subjects and contents receives the permanent setting
                    ' from both DeviceData and DeviceDataB02, while the error test only sees the
                    ' list inside DeviceData; if DeviceDataB02 is Nothing this line throws into
                    ' the empty Catch and the later checks are skipped.
                    CheckSubjectUpdate(.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.SubjectSettingList, _
                                        .DeviceData.DeviceAdminSetting.PermanentSetting, _
                                        .DeviceDataB02.DeviceAdminSetting.PermanentSetting)

                    CheckContentUpdate(.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.ContentSettingList, _
                                        .DeviceData.DeviceAdminSetting.PermanentSetting, _
                                        .DeviceDataB02.DeviceAdminSetting.PermanentSetting)

                    ' Prefix and suffix lists share one tree entry, so both go into a single check
                    ' that yields one state.
                    CheckPrefixSuffixUpdate(.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.PrefixSettingList, _
                                            .DeviceData.DeviceAdminSetting.PermanentSetting.Scan.SuffixSettingList)
                End With
                '2008.03.07 2008.03.07 2008.03.07

                '---- Set display of parent node: Address Tree No.5010
                '---- こうすればアドレス帳系でerrorが発生したことがわかる。
                If IsAddressSettingError() Then '該当親ノードでエラーがあれば
                    ' Parent 7 shows the worst state among its six children; unlike the auth
                    ' parent, index 7 is not itself one of the flags it aggregates.
                    SetNodeText(NodeType.OnError, 7)
                ElseIf IsAddressSettingEdited() Then '該当親ノードで編集があれば
                    SetNodeText(NodeType.Edited, 7)
                Else
                    SetNodeText(NodeType.Normal, 7)
                End If

            Catch oExcept As Exception
            End Try
        End Sub

        Private Function IsAddressSettingError() As Boolean

            ' Children aggregated are abbreviations (8), group abbreviations (9) and the program
            ' key, subject, content and prefix/suffix entries named by the TreeItem_ constants.
            If myIsErrorNode(8) OrElse _
               myIsErrorNode(9) OrElse _
               myIsErrorNode(TreeItem_ProgramKeySetting) OrElse _
               myIsErrorNode(TreeItem_TitleSetting) OrElse _
               myIsErrorNode(TreeItem_TextSetting) OrElse _
               myIsErrorNode(TreeItem_PrefixSetting) Then
                Return True
            Else
                Return False
            End If

        End Function

        Private Function IsAddressSettingEdited() As Boolean
            ' Same six indices as IsAddressSettingError, reading the edited flags instead.
            If myIsEditedNode(8) OrElse _
               myIsEditedNode(9) OrElse _
               myIsEditedNode(TreeItem_ProgramKeySetting) OrElse _
               myIsEditedNode(TreeItem_TitleSetting) OrElse _
               myIsEditedNode(TreeItem_TextSetting) OrElse _
               myIsEditedNode(TreeItem_PrefixSetting) Then
                Return True
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' IsModifiedFunc (AdminSettingのエラーチェック)
        ''' </summary>
        ''' <param name="enmEditFlag">EditFlag</param>
        ''' <remarks></remarks>
        Private Function IsAdminSettingError(ByVal enmEditFlag As Device.Common.CEnumDefine.EEditFlag) As Boolean
            ' Both OnError and OnErrorDuplicate count as errors; every other flag, including the
            ' edited ones, returns False.
            Select Case enmEditFlag
                Case Device.Common.CEnumDefine.EEditFlag.OnError, _
                     Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' IsModifiedFunc (AdminSettingの変更チェック)
        ''' </summary>
        ''' <param name="enmEditFlag">EditFlag</param>
        ''' <remarks>
        ''' 追加, 変更, 削除を修正と判断する.
        ''' 保持はスルー.
        ''' </remarks>
        Private Function IsAdminSettingEdited(ByVal enmEditFlag As Device.Common.CEnumDefine.EEditFlag) As Boolean
            ' Append, modify and delete count as edits; any other value, such as an error flag or
            ' the retained state, returns False, so an error is never reported as an edit here.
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
        ''' Abbrに対してエラー、修正チェックをする
        ''' </summary>
        Private Sub CheckAbbrUpdate(ByVal objAbbrCollection As Device.Address.CAbbrCollection)
            Dim intFuncIndex As Integer

            ' Index 8 is the abbreviation slot that IsAddressSettingError and
            ' IsAddressSettingEdited read.
            intFuncIndex = 8

            If Utility.CAbbr.IsError(objAbbrCollection) Then
                'エラー情報がある場合
                SetNodeText(NodeType.OnError, intFuncIndex)
                myIsErrorNode(intFuncIndex) = True
            ElseIf Utility.CAbbr.IsEdited(objAbbrCollection) Then
                '編集情報がある場合
                SetNodeText(NodeType.Edited, intFuncIndex)
                myIsEditedNode(intFuncIndex) = True
            Else
                SetNodeText(NodeType.Normal, intFuncIndex)
            End If

        End Sub

        ''' <summary>
        ''' GroupAbbrに対してエラー、修正チェックをする
        ''' </summary>
        Private Sub CheckGroupAbbrUpdate(ByVal objGroupAbbrCollection As Device.Address.CGroupAbbrCollection)
            Dim intFuncIndex As Integer

            ' Index 9 is the group-abbreviation slot, also read by both address aggregates.
            intFuncIndex = 9

            If Utility.CGroupAbbr.IsError(objGroupAbbrCollection) Then
                'エラー情報がある場合
                SetNodeText(NodeType.OnError, intFuncIndex)
                myIsErrorNode(intFuncIndex) = True
            ElseIf Utility.CGroupAbbr.IsEdited(objGroupAbbrCollection) Then
                '編集情報がある場合
                SetNodeText(NodeType.Edited, intFuncIndex)
                myIsEditedNode(intFuncIndex) = True
            Else
                SetNodeText(NodeType.Normal, intFuncIndex)
            End If

        End Sub

        ''' <summary>
        ''' ProgramKeyに対してエラー、修正チェックをする
        ''' </summary>
        Private Sub CheckProgramKeyUpdate(ByVal objProgramKeyCollection As Device.Address.CProgramKeyCollection)
            Dim intFuncIndex As Integer

            ' Program keys use the TreeItem_ProgramKeySetting constant, which the address
            ' aggregates also list.
            intFuncIndex = TreeItem_ProgramKeySetting

            If Utility.CProgramKey.IsError(objProgramKeyCollection) Then
                'エラー情報がある場合
                SetNodeText(NodeType.OnError, intFuncIndex)
                myIsErrorNode(intFuncIndex) = True
            ElseIf Utility.CProgramKey.IsEdited(objProgramKeyCollection) Then
                '編集情報がある場合
                SetNodeText(NodeType.Edited, intFuncIndex)
                myIsEditedNode(intFuncIndex) = True
            Else
                SetNodeText(NodeType.Normal, intFuncIndex)
            End If
        End Sub

        ''' <summary>
        ''' Subjectに対してエラー、修正チェックをする
        ''' </summary>
        Private Sub CheckSubjectUpdate(ByVal objSubjectSettingList As Device.AdminSetting.Permanent.Parameter.CSubjectSettingCollection, ByVal objParmanentSetting As Device.AdminSetting.CDevicePermanentSetting, ByVal objOriginalParmanentSetting As Device.AdminSetting.CDevicePermanentSetting)
            Dim intFuncIndex As Integer

            ' Subjects are shown on the TreeItem_TitleSetting entry.
            intFuncIndex = TreeItem_TitleSetting

            ' Error comes from the subject list alone; the edited test compares the two permanent
            ' settings passed in rather than the list.
            If Utility.CSubjectContent.IsSubjectError(objSubjectSettingList) Then
                'エラー情報がある場合
                SetNodeText(NodeType.OnError, intFuncIndex)
                myIsErrorNode(intFuncIndex) = True
            ElseIf Utility.CSubjectContent.IsSubjectEdited(objParmanentSetting, objOriginalParmanentSetting) Then
                '編集情報がある場合
                SetNodeText(NodeType.Edited, intFuncIndex)
                myIsEditedNode(intFuncIndex) = True
            Else
                SetNodeText(NodeType.Normal, intFuncIndex)
            End If

        End Sub

        ''' <summary>
        ''' Textに対してエラー、修正チェックをする
        ''' </summary>
        Private Sub CheckContentUpdate(ByVal objContentSettingList As Device.AdminSetting.Permanent.Parameter.CContentSettingCollection, ByVal objParmanentSetting As Device.AdminSetting.CDevicePermanentSetting, ByVal objOriginalParmanentSetting As Device.AdminSetting.CDevicePermanentSetting)
            Dim intFuncIndex As Integer

            ' Contents are shown on the TreeItem_TextSetting entry; the error and edited tests
            ' split the same way as for subjects.
            intFuncIndex = TreeItem_TextSetting

            If Utility.CSubjectContent.IsContentError(objContentSettingList) Then
                'エラー情報がある場合
                SetNodeText(NodeType.OnError, intFuncIndex)
                myIsErrorNode(intFuncIndex) = True
            ElseIf Utility.CSubjectContent.IsContentEdited(objParmanentSetting, objOriginalParmanentSetting) Then
                '編集情報がある場合
                SetNodeText(NodeType.Edited, intFuncIndex)
                myIsEditedNode(intFuncIndex) = True
            Else
                SetNodeText(NodeType.Normal, intFuncIndex)
            End If

        End Sub


        ''' <summary>
        ''' PrefixSuffixに対してエラー、修正チェックをする
        ''' </summary>
        Private Sub CheckPrefixSuffixUpdate(ByVal objPrefixSettingCollection As Device.AdminSetting.Permanent.Parameter.CPrefixSettingCollection, ByVal objSuffixSettingCollection As Device.AdminSetting.Permanent.Parameter.CSuffixSettingCollection)
            Dim intFuncIndex As Integer

            ' Both lists report through TreeItem_PrefixSetting, so the node cannot show the prefix
            ' and suffix states separately.
            intFuncIndex = TreeItem_PrefixSetting

            ' The four checks stop at the first hit, in this order. An error in either collection
            ' takes precedence over an edit in either collection.
            If Utility.CPrefixSuffix.IsPrefixError(objPrefixSettingCollection) Then
                'エラー情報がある場合
                SetNodeText(NodeType.OnError, intFuncIndex)
                myIsErrorNode(intFuncIndex) = True
            ElseIf Utility.CPrefixSuffix.IsSuffixError(objSuffixSettingCollection) Then
                'エラー情報がある場合
                SetNodeText(NodeType.OnError, intFuncIndex)
                myIsErrorNode(intFuncIndex) = True
            ElseIf Utility.CPrefixSuffix.IsPrefixEdited(objPrefixSettingCollection) Then
                '編集情報がある場合
                SetNodeText(NodeType.Edited, intFuncIndex)
                myIsEditedNode(intFuncIndex) = True
            ElseIf Utility.CPrefixSuffix.IsSuffixEdited(objSuffixSettingCollection) Then
                '編集情報がある場合
                SetNodeText(NodeType.Edited, intFuncIndex)
                myIsEditedNode(intFuncIndex) = True
            Else
                SetNodeText(NodeType.Normal, intFuncIndex)
            End If

        End Sub

#End Region

#Region "Function Node Display & Update"
        ''' -------------------------------------------------------------------------------
        ''' <overloads>
        ''' Updates node text and setting the color
        ''' </overloads>
        ''' <summary>
        ''' Text setting and change color 
        ''' </summary>
        ''' <param name="enmNodeType">
        ''' Specified by "NodeType" object in the Enum class.
        ''' </param>
        ''' <param name="intFunctionItem">
        ''' Specified by function-item number.
        ''' </param>
        ''' <remarks>
        ''' Change the text and color according to the state of the value.
        ''' </remarks>
        '''-------------------------------------------------------------------------------
        Private Sub SetNodeText(ByVal enmNodeType As NodeType, ByVal intFunctionItem As Integer)

            ' The label is rebuilt from FunctionStringArray on every call, so a marker from an
            ' earlier state never piles up on the text.
            Dim strBuf As New System.Text.StringBuilder()      '表示文字列
            Dim objFont As System.Drawing.Font = Nothing    'font格納用
            Dim objFunctionNode As TreeNode

            ' A Nothing slot is skipped silently, while an index outside the array bounds still
            ' throws to the caller.
            If FunctionNodeArray(intFunctionItem) Is Nothing Then Exit Sub

            '機能名設定
            strBuf.Append(FunctionStringArray(intFunctionItem))

            objFunctionNode = FunctionNodeArray(intFunctionItem)

            'フォント設定
            With objFunctionNode
                Select Case enmNodeType
                    Case NodeType.Normal    '正常
                        ' Fonts are replaced only when the node already has its own NodeFont; a
                        ' node drawing with the TreeView's font keeps it and only its text
                        ' changes. Normal uses Regular style.
                        If Not (.NodeFont Is Nothing) Then objFont = New System.Drawing.Font(.NodeFont.Name, .NodeFont.Size, Drawing.FontStyle.Regular)

                    Case NodeType.Edited   '修正あり
                        strBuf.Append("(")
                        strBuf.Append(myEditedResource)
                        strBuf.Append(")")
                        ' Pads with as many spaces as the text already holds, doubling its length:
                        ' a 12-character name plus marker gets 12 spaces, for 24 in all. WinForms
                        ' sizes a node label from the TreeView font, so bold text can be clipped;
                        ' the padding widens the label.
                        strBuf.Append(Space(Len(strBuf.ToString)))
                        If Not (.NodeFont Is Nothing) Then objFont = New System.Drawing.Font(.NodeFont.Name, .NodeFont.Size, Drawing.FontStyle.Bold)

                    Case NodeType.OnError   '不整合
                        strBuf.Append("(")
                        strBuf.Append(myErrorResource)
                        strBuf.Append(")")
                        strBuf.Append(Space(Len(strBuf.ToString)))
                        ' Error uses Bold plus Italic, which sets it apart from Edited, which is
                        ' Bold only.
                        If Not (.NodeFont Is Nothing) Then objFont = New System.Drawing.Font(.NodeFont.Name, .NodeFont.Size, Drawing.FontStyle.Bold Or Drawing.FontStyle.Italic)
                End Select

                ' Same guard as above, so the node's font is replaced only in the cases where
                ' objFont was built from an existing NodeFont.
                If Not (.NodeFont Is Nothing) Then
                    .NodeFont = objFont
                End If

                '表示テキスト設定
                .Text = strBuf.ToString
            End With
        End Sub

#End Region


#Region "isSupportFunctions"

        ''送信単位とモードが対応してる送信モードかを返す
        Public Function IsEnableSendMode(ByVal strSendGroup As String, ByVal strSendMode As String, ByVal objDeviceInfo As CDevice, _
                                         Optional ByVal objProgramKey As Device.Address.CProgramKey = Nothing) As Boolean

            ' The group "DoNotCare" bypasses the mode entirely and returns True for any mode
            ' string, even an unknown one; otherwise the mode picks a capability test, and any
            ' unlisted mode returns False.
            Select Case strSendGroup
                Case "DoNotCare"
                    Return True

                Case Else
                    Select Case strSendMode
                        Case "Email"    'Email
                            Return IsSupportEmail(objDeviceInfo)
                        Case "Ftp"      'Ftp
                            ' Only Ftp, Smb and Fax receive strSendGroup; the other tests ignore
                            ' the group. Traced: IsEnableSendMode("Fax", "Ftp", dev) reaches
                            ' IsSupportFtp, which returns False for the Fax group before looking
                            ' at scan support.
                            Return IsSupportFtp(objDeviceInfo, strSendGroup)
                        Case "Smb"      'Smb
                            Return IsSupportSmb(objDeviceInfo, strSendGroup)
                        Case "Fax"      'Fax
                            Return IsSupportFax(objDeviceInfo, strSendGroup)
                        Case "Box"      'Box
                            Return IsSupportBox(objDeviceInfo)
                        Case "Ifax"     'Ifax
                            Return IsSupportIfax(objDeviceInfo)
                        Case "SipFax"   'SipFax
                            Return IsSupportSipFax(objDeviceInfo)
                        Case "IPAddressFax" 'IPAddressFax
                            Return IsSupportIPAddressFax(objDeviceInfo)
                        Case "BoxFiery" '[ｺﾞｰｽﾄ]
                            Return IsSupportBoxFiery(objDeviceInfo)
                        Case "BoxBody"  '[ｺﾞｰｽﾄ]
                            Return IsSupportBoxBody(objDeviceInfo)
                        ' "None" is accepted for every device, like a DoNotCare group.
                        Case "None"     'None
                            Return True
                        ' objProgramKey is used only by the Abbr and GroupAbbr branches and is
                        ' Nothing when the caller leaves it out.
                        Case "Abbr"     'Abbr
                            Return IsSupportAbbr(objProgramKey, objDeviceInfo)
                        Case "GroupAbbr"    'GroupAbbr
                            Return IsSupportGroup(objProgramKey, objDeviceInfo)
                        Case "WebDav"   'WebDav
                            Return IsSupportWebDAV(objDeviceInfo)
                        Case Else
                            Return False
                    End Select
            End Select
        End Function


        ''送信単位が対応してるデバイスかを返す
        Public Function IsEnableSendGroup(ByVal objDeviceInfo As CDevice, ByVal strSendGroup As String) As Boolean
            ' bolRtn keeps its default False, so every group other than Scan and Fax returns
            ' False. There is no Try here: a Nothing device or detail chain raises to the caller,
            ' unlike the IsSupport functions.
            Dim bolRtn As Boolean

            Select Case strSendGroup
                Case "Scan"     'Scan
                    With objDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction
                        Return .IsSupportScan
                    End With
                Case "Fax"      'Fax
                    With objDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction
                        Return .IsSupportFax
                    End With
                Case Else

            End Select
            Return bolRtn
        End Function

        ''Emailが対応してるデバイスかを返す
        Public Function IsSupportEmail(ByVal objDeviceInfo As CDevice) As Boolean
            ' No capability flag is read. The With expression is still evaluated, so the result is
            ' True whenever the chain from DeviceData to SupportFunction can be reached, and False
            ' through the Catch when any link is Nothing.
            Try
                With objDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction
                    Return True
                End With
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''FTPが対応してるデバイスかを返す
        Public Function IsSupportFtp(ByVal objDeviceInfo As CDevice, ByVal strSendGroup As String) As Boolean
            ' A Fax group rules out FTP on any device; every other group follows the device's scan
            ' flag.
            Try
                '2008.09.01 2008.09.01 2008.09.01
                '2008.09.01 2008.09.01 2008.09.01
                'ここはSendGroupがFAXの時には対象外と思われます。
                If strSendGroup = "Fax" Then
                    Return False
                End If

                With objDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction
                    Return .IsSupportScan
                End With
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''WebDAVが対応してるデバイスかを返す
        Public Function IsSupportWebDAV(ByVal objDeviceInfo As CDevice) As Boolean
            Try
                With objDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction
                    ' And evaluates both sides, so the WebDav setting is read even when scan is
                    ' unsupported, and a Nothing in NetworkSetting.WebDav then gives False through
                    ' the Catch. True needs both scan support and WebDav enabled.
                    Return .IsSupportScan And objDeviceInfo.DeviceData.DeviceAdminSetting.NetworkSetting.WebDav.IsEnable
                End With
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''SMBが対応してるデバイスかを返す
        Public Function IsSupportSmb(ByVal objDeviceInfo As CDevice, ByVal strSendGroup As String) As Boolean
            ' Same rule as IsSupportFtp: a Fax group gives False, and any other group follows the
            ' scan flag.
            Try
                '2008.09.01 2008.09.01 2008.09.01
                '2008.09.01 2008.09.01 2008.09.01
                'ここはSendGroupがFAXの時には対象外と思われます。
                If strSendGroup = "Fax" Then
                    Return False
                End If
                With objDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction
                    Return .IsSupportScan
                End With
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''FAXが対応してるデバイスかを返す
        Public Function IsSupportFax(ByVal objDeviceInfo As CDevice, ByVal strSendGroup As String) As Boolean
            ' The fax flag is consulted only when strSendGroup is the empty string; any named
            ' group returns False. Traced: IsEnableSendMode("Fax", "Fax", dev) passes "Fax" here
            ' and gets False, while a call with an empty group returns the device's IsSupportFax.
            Try
                '2008.09.01 2008.09.01 2008.09.01
                '2008.09.01 2008.09.01 2008.09.01
                'ここはSendGroupに依存する。
                If strSendGroup = "" Then
                    With objDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction
                        Return .IsSupportFax
                    End With
                End If
                Return False
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''FAX2ndが対応してるデバイスかを返す
        Public Function IsSupportFax2nd(ByVal objDeviceInfo As CDevice, ByVal strSendGroup As String) As Boolean
            ' Same group rule as IsSupportFax but reads IsSupportFax2nd; IsEnableSendMode has no
            ' mode that routes here.
            Try
                '2008.09.01 2008.09.01 2008.09.01
                '2008.09.01 2008.09.01 2008.09.01
                'ここはSendGroupに依存する。
                If strSendGroup = "" Then
                    With objDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction
                        Return .IsSupportFax2nd
                    End With
                End If
                Return False
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''BOXが対応してるデバイスかを返す
        Public Function IsSupportBox(ByVal objDeviceInfo As CDevice) As Boolean
            Try
                ' objDeviceInfo is never read, so the result is True for every device, even
                ' Nothing.
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        'BOX(body)が対応してるデバイスかを返す
        Public Function IsSupportBoxBody(ByVal objDeviceInfo As CDevice) As Boolean
            Try
                ' Returns False for every device; the argument is not read.
                Return False
            Catch ex As Exception
                Return False
            End Try
        End Function

        'BOX(fiery)が対応してるデバイスかを返す
        Public Function IsSupportBoxFiery(ByVal objDeviceInfo As CDevice) As Boolean
            Try
                ' Returns False for every device, exactly like IsSupportBoxBody.
                Return False
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''IFAXが対応してるデバイスかを返す
        Public Function IsSupportIfax(ByVal objDeviceInfo As CDevice) As Boolean
            Try
                ' Reads the device's Ifax flag directly; a Nothing anywhere in the chain gives
                ' False through the Catch.
                With objDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction
                    Return .IsSupportIfax
                End With
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''SipFaxが対応してるデバイスかを返す
        Public Function IsSupportSipFax(ByVal objDeviceInfo As CDevice) As Boolean
            Try
                ' All three must hold: fax support, SIP adapter support, and a network fax
                ' TypeInfo equal to "SipFax". The nested Ifs test them in that order, so TypeInfo
                ' is never read on a device lacking either flag; fax yes and adapter no returns
                ' False at the second test.
                With objDeviceInfo.DeviceData.DeviceAdminSetting
                    If .DeviceDetailInfo.SupportFunction.IsSupportFax Then
                        If .DeviceDetailInfo.SupportFunction.IsSupportSipAdapter Then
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

#End Region

    End Class

End Namespace
