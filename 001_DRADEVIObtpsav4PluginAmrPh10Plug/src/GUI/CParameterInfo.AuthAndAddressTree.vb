' Updates the parameter tree's status display for the authentication and address branches, and
' answers which send groups and send modes a device allows. UpdateAuthTree and UpdateAddressTree
' each run one check per child area. Each check asks a data-object helper whether that area has an
' error or edits, raises a per-item flag in the shared myIsErrorNode or myIsEditedNode arrays, and
' in most cases restyles the child node through SetNodeText. The parent node is then marked from
' those flags alone, so the child checks must run first, and an error anywhere below outranks an
' edit. The IsEnable and IsSupport functions read the device's support flags, and each IsSupport
' function shown turns an exception into False.
Imports System.Text
Imports DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.Utility
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV41

Namespace GUI
Partial Public Class CParameterInfo

#Region "Constant"

#End Region

#Region "Member Variable"

#End Region

#Region "Sub routine"

    ''' <summary>
    ''' 該当node位置の取得
    ''' </summary>
    ''' <param name="enmFunctionTreeNodeType">対象node</param>
    ''' <returns>index</returns>
    ''' <remarks>
    ''' </remarks>
    Private Function NodeToIndex(ByVal enmFunctionTreeNodeType As CAmrPh10PluginTypes.FunctionTreeNodeType) As Integer
        ' The result stays -1 when no entry matches, and also when the array is empty, because
        ' UBound then gives -1 and the loop body never runs.
        Dim intIndex As Integer = -1

        ' This is a linear scan from index 0, so if a value occurs twice the lower position is
        ' returned.
        For intCount As Integer = 0 To UBound(FunctionValueArray)
            If FunctionValueArray(intCount) = enmFunctionTreeNodeType Then
                intIndex = intCount
                Exit For
            End If
        Next

        Return intIndex
    End Function

#End Region

#Region "Authentication"

    ''' <summary>
    ''' 認証情報の状態更新
    ''' </summary>
    ''' <param name="objDevice">対象デバイス情報</param>
    ''' <remarks></remarks>
    Private Sub UpdateAuthTree(ByVal objDevice As CDevice)

        ' Any exception from the checks or from the node update is caught and dropped, so the
        ' parent node keeps the text it had, and flags already raised by earlier checks stay set.
        Try
            ' The five checks must run before the parent status below, because IsAuthSettingError
            ' and IsAuthSettingEdited only read the flags these checks raise.
            With objDevice

                'Auth Setting
                CheckAuthSettingUpdate(.DeviceData.Authentication.AuthSetting)

                'Auth Track
                CheckTrackUpdate(.DeviceData.Authentication.TrackCollection)

                'Auth User
                CheckUserUpdate(.DeviceData.Authentication.UserCollection)

                ' The server setting comes from the same AuthSetting passed to the first check,
                ' and its result goes to the TreeItem_AuthModeServer node and flags.
                CheckAuthServerSettingUpdate(.DeviceData.Authentication.AuthSetting.AuthMode.ServerSetting)

                '設定禁止用に保持する操作キー情報の更新
                CheckProhibitionSettingUpdate(.DeviceData.DeviceAdminSetting.PermanentSetting.OperationLevel)

            End With

            '認証情報のアイコン状態更新
            If IsAuthSettingError() Then
                ' An error takes precedence over an edit. When any child has its error flag set,
                ' the parent shows the error state and the edited test is never reached.
                SetNodeText(NodeType.OnError, TreeItem_AuthSetting)
                Exit Sub
            End If
            If IsAuthSettingEdited() Then
                SetNodeText(NodeType.Edited, TreeItem_AuthSetting)
                Exit Sub
            End If
            ' This is reached only when none of the five error flags and none of the five edited
            ' flags is set, and it returns the parent label and font to plain.
            SetNodeText(NodeType.Normal, TreeItem_AuthSetting)


        Catch ex As Exception

        Finally

        End Try

    End Sub

    ''' <summary>
    ''' 認証情報がエラーの状態か返す
    ''' </summary>
    ''' <returns>認証情報配下にエラーがあるか否かのフラグ</returns>
    ''' <remarks></remarks>
    Private Function IsAuthSettingError() As Boolean

        ' The TreeItem_ constants index the array. Two items with equal values would share one
        ' flag, and the array must reach index 62.
        If myIsErrorNode(TreeItem_AuthSetting) OrElse _
           myIsErrorNode(TreeItem_AuthModeServer) OrElse _
           myIsErrorNode(TreeItem_TrackSetting) OrElse _
           myIsErrorNode(TreeItem_UserSetting) OrElse _
           myIsErrorNode(TreeItem_ProhibitionSetting) Then
            ' OrElse stops at the first raised flag. TreeItem_AuthSetting is both the parent node
            ' and one of the flags read, so an error in the auth settings themselves marks the
            ' parent directly.
            Return True
        End If

        Return False

    End Function


    ''' <summary>
    ''' 認証情報に更新があるか返す
    ''' </summary>
    ''' <returns>認証情報配下に更新があるか否かのフラグ</returns>
    ''' <remarks></remarks>
    Private Function IsAuthSettingEdited() As Boolean

        ' This mirrors IsAuthSettingError over the edited flags. Each check raises at most one of
        ' its two flags per call, since its error branch skips the edited test.
        If myIsEditedNode(TreeItem_AuthSetting) OrElse _
           myIsEditedNode(TreeItem_AuthModeServer) OrElse _
           myIsEditedNode(TreeItem_TrackSetting) OrElse _
           myIsEditedNode(TreeItem_UserSetting) OrElse _
           myIsEditedNode(TreeItem_ProhibitionSetting) Then
            Return True
        End If

        Return False

    End Function

    ''' <summary>
    ''' 認証情報の詳細フォルダの更新・エラーステータス更新
    ''' </summary>
    ''' <param name="objAuthSetting">認証情報</param>
    ''' <remarks></remarks>
    Private Sub CheckAuthSettingUpdate(ByVal objAuthSetting As Device.UserAuth.CAuthSetting)

        ' Unlike the other checks, this one only raises a flag and never calls SetNodeText. The
        ' TreeItem_AuthSetting node text therefore changes only through the parent update in
        ' UpdateAuthTree.
        If CAuthSetting.IsError(objAuthSetting) Then
            myIsErrorNode(TreeItem_AuthSetting) = True
            Exit Sub
        End If

        ' This is tested only when there is no error, so a settings object that is both faulty and
        ' edited raises only the error flag.
        If CAuthSetting.IsEdited(objAuthSetting) Then
            myIsEditedNode(TreeItem_AuthSetting) = True
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' カードリーダーBの更新・エラーステータス更新
    ''' </summary>
    ''' <param name="objTrackCollection">トラック情報</param>
    ''' <remarks></remarks>
    Private Sub CheckTrackUpdate(ByVal objTrackCollection As Device.UserAuth.CTrackInfoCollection)

        ' The error test comes first, so a track collection that is both faulty and edited shows
        ' the error state and raises only the error flag.
        If CTrack.IsError(objTrackCollection) Then
            SetNodeText(NodeType.OnError, TreeItem_TrackSetting)
            myIsErrorNode(TreeItem_TrackSetting) = True
        Else
            If CTrack.IsEdited(objTrackCollection) Then
                SetNodeText(NodeType.Edited, TreeItem_TrackSetting)
                myIsEditedNode(TreeItem_TrackSetting) = True
            Else
                ' The Normal branch resets the node text but leaves both flags as they are, so a
                ' flag raised by an earlier call still marks the parent.
                SetNodeText(NodeType.Normal, TreeItem_TrackSetting)
            End If
        End If

    End Sub

    ''' <summary>
    ''' ユーザー情報の更新・エラーステータス更新
    ''' </summary>
    ''' <param name="objUserCollection">ユーザー情報</param>
    ''' <remarks></remarks>
    Private Sub CheckUserUpdate(ByVal objUserCollection As Device.UserAuth.CUserInfoCollection)

        ' This follows the same three-way pattern as the track check: error, else edited, else
        ' normal, with each outcome also written to the node text.
        If CUser.IsError(objUserCollection) Then
            SetNodeText(NodeType.OnError, TreeItem_UserSetting)
            myIsErrorNode(TreeItem_UserSetting) = True
        Else
            If CUser.IsEdited(objUserCollection) Then
                SetNodeText(NodeType.Edited, TreeItem_UserSetting)
                myIsEditedNode(TreeItem_UserSetting) = True
            Else
                SetNodeText(NodeType.Normal, TreeItem_UserSetting)
            End If
        End If

    End Sub

    ''' <summary>
    ''' 認証版設定用サーバー認証設定更新
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub CheckAuthServerSettingUpdate(ByVal objServerSetting As Device.UserAuth.Parameter.CServerSetting)
        ' The item index is held in a local so every branch styles the same node and raises the
        ' same slot in the flag arrays.
        Dim intFunctionItem As Integer = TreeItem_AuthModeServer
        If CAuthServerSetting.IsError(objServerSetting) Then
            SetNodeText(NodeType.OnError, intFunctionItem)
            myIsErrorNode(intFunctionItem) = True
        Else
            If CAuthServerSetting.IsEdited(objServerSetting) Then
                SetNodeText(NodeType.Edited, intFunctionItem)
                myIsEditedNode(intFunctionItem) = True
            Else
                SetNodeText(NodeType.Normal, intFunctionItem)
            End If
        End If
    End Sub

    ''' <summary>
    ''' 設定禁止設定更新
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub CheckProhibitionSettingUpdate(ByVal objOperationLevel As Device.AdminSetting.Permanent.COperationLevel)
        ' The input is the operation-level part of the admin permanent settings rather than the
        ' authentication data, yet the result counts toward the authentication parent through
        ' TreeItem_ProhibitionSetting.
        Dim intFunctionItem As Integer = TreeItem_ProhibitionSetting
        If CAuthProhibitionSetting.IsError(objOperationLevel) Then
            SetNodeText(NodeType.OnError, intFunctionItem)
            myIsErrorNode(intFunctionItem) = True
        Else
            If CAuthProhibitionSetting.IsEdited(objOperationLevel) Then
                SetNodeText(NodeType.Edited, intFunctionItem)
                myIsEditedNode(intFunctionItem) = True
            Else
                SetNodeText(NodeType.Normal, intFunctionItem)
            End If
        End If
    End Sub

#End Region

#Region "Address"

    ''' <summary>
    ''' 宛先情報の状態更新
    ''' </summary>
    ''' <param name="objDevice">対象デバイス情報</param>
    ''' <remarks></remarks>
    Private Sub UpdateAddressTree(ByVal objDevice As CDevice)

        ' This has the same structure as UpdateAuthTree. The seven child checks fill the flags,
        ' then TreeItem_AddressInfo is marked from them, and any exception is swallowed the same
        ' way.
        Try
            ' The Subject and Content checks receive the permanent settings from both DeviceData
            ' and DeviceDataB02. Their edited test compares these two objects, while their error
            ' test uses only the list taken from DeviceData.
            With objDevice

                'Abbr
                CheckAbbrUpdate(.DeviceData.Address.AbbrCollection)

                'AbbrGroup
                CheckGroupAbbrUpdate(.DeviceData.Address.GroupAbbrCollection)

                'ProgramKey
                CheckProgramKeyUpdate(.DeviceData.Address.ProgramKeyCollection)

                'PageName
                CheckPageNameUpdate(.DeviceData.Address.ProgramPageNameInf.ProgramPageNameList)

                'Subject
                CheckSubjectUpdate(.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.SubjectSettingList, _
                                   .DeviceData.DeviceAdminSetting.PermanentSetting, _
                                   .DeviceDataB02.DeviceAdminSetting.PermanentSetting)

                'Content
                CheckContentUpdate(.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.ContentSettingList, _
                                   .DeviceData.DeviceAdminSetting.PermanentSetting, _
                                   .DeviceDataB02.DeviceAdminSetting.PermanentSetting)

                'Prefix/Suffix
                CheckPrefixSuffixUpdate(.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.PrefixSettingList, _
                                        .DeviceData.DeviceAdminSetting.PermanentSetting.Scan.SuffixSettingList)

            End With

            '宛先情報のアイコン状態更新
            If IsAddressSettingError() Then
                ' An error outranks an edit here too. Unlike the authentication parent,
                ' TreeItem_AddressInfo is not itself among the flags read.
                SetNodeText(NodeType.OnError, TreeItem_AddressInfo)
                Exit Sub
            End If
            If IsAddressSettingEdited() Then
                SetNodeText(NodeType.Edited, TreeItem_AddressInfo)
                Exit Sub
            End If
            SetNodeText(NodeType.Normal, TreeItem_AddressInfo)


        Catch ex As Exception

        Finally

        End Try

    End Sub

    ''' <summary>
    ''' 宛先情報にエラーがあるか返す
    ''' </summary>
    ''' <returns>宛先情報配下にエラーがあるか否かのフラグ</returns>
    ''' <remarks></remarks>
    Private Function IsAddressSettingError() As Boolean

        ' There is one entry for each check called in UpdateAddressTree. A check added there needs
        ' its item listed here and in IsAddressSettingEdited, or the parent will not reflect it.
        If myIsErrorNode(TreeItem_AddressSetting) OrElse _
           myIsErrorNode(TreeItem_GroupSetting) OrElse _
           myIsErrorNode(TreeItem_ProgramKeySetting) OrElse _
           myIsErrorNode(TreeItem_PageNameSetting) OrElse _
           myIsErrorNode(TreeItem_TitleSetting) OrElse _
           myIsErrorNode(TreeItem_TextSetting) OrElse _
           myIsErrorNode(TreeItem_PrefixSetting) Then
            Return True
        End If

        Return False

    End Function

    ''' <summary>
    ''' 宛先情報に更新があるか返す
    ''' </summary>
    ''' <returns>宛先情報配下に更新があるか否かのフラグ</returns>
    ''' <remarks></remarks>
    Private Function IsAddressSettingEdited() As Boolean

        ' Prefix and suffix edits both land on TreeItem_PrefixSetting, so this single entry covers
        ' both lists.
        If myIsEditedNode(TreeItem_AddressSetting) OrElse _
           myIsEditedNode(TreeItem_GroupSetting) OrElse _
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
    ''' 管理者情報にエラーがあるか返す
    ''' </summary>
    ''' <returns>管理者情報配下にエラーがあるか否かのフラグ</returns>
    ''' <remarks></remarks>
    Private Function IsAdminSettingError(ByVal enmEditFlag As EEditFlag) As Boolean

        ' OnErrorDuplicate counts as an error just like OnError. Every other flag value, including
        ' the edited ones, gives False.
        Select Case enmEditFlag
            Case EEditFlag.OnError, EEditFlag.OnErrorDuplicate
                Return True
            Case Else
                Return False
        End Select

    End Function

    ''' <summary>
    ''' 管理者情報に更新があるか返す
    ''' </summary>
    ''' <returns>管理者情報配下に更新があるか否かのフラグ</returns>
    ''' <remarks></remarks>
    Private Function IsAdminSettingEdited(ByVal enmEditFlag As EEditFlag) As Boolean

        ' Appended, Modified and Deleted all count as edits, while error values and any other
        ' value give False. A caller that tests for an error first and an edit second therefore
        ' gets the same precedence as the tree checks.
        Select Case enmEditFlag
            Case EEditFlag.Appended, EEditFlag.Modified, EEditFlag.Deleted
                Return True
            Case Else
                Return False
        End Select

    End Function

    ''' <summary>
    ''' Abbreviationの更新・エラーステータス更新
    ''' </summary>
    ''' <param name="objAbbrCollection">Abbr情報</param>
    ''' <remarks></remarks>
    Private Sub CheckAbbrUpdate(ByVal objAbbrCollection As Device.Address.CAbbrCollection)

        ' Abbr results go to the TreeItem_AddressSetting node and flags, which
        ' IsAddressSettingError and IsAddressSettingEdited read as the Abbr entry.
        Dim intFunctionItem As Integer = TreeItem_AddressSetting

        If CAbbr.IsError(objAbbrCollection) Then
            SetNodeText(NodeType.OnError, intFunctionItem)
            myIsErrorNode(intFunctionItem) = True
        Else
            If CAbbr.IsEdited(objAbbrCollection) Then
                SetNodeText(NodeType.Edited, intFunctionItem)
                myIsEditedNode(intFunctionItem) = True
            Else
                SetNodeText(NodeType.Normal, intFunctionItem)
            End If
        End If

    End Sub

    ''' <summary>
    ''' GroupAbbreviationの更新・エラーステータス更新
    ''' </summary>
    ''' <param name="objGroupAbbrCollection">GroupAbbr情報</param>
    ''' <remarks></remarks>
    Private Sub CheckGroupAbbrUpdate(ByVal objGroupAbbrCollection As Device.Address.CGroupAbbrCollection)

        Dim intFunctionItem As Integer = TreeItem_GroupSetting

        If CGroupAbbr.IsError(objGroupAbbrCollection) Then
            SetNodeText(NodeType.OnError, intFunctionItem)
            myIsErrorNode(intFunctionItem) = True
        Else
            If CGroupAbbr.IsEdited(objGroupAbbrCollection) Then
                SetNodeText(NodeType.Edited, intFunctionItem)
                myIsEditedNode(intFunctionItem) = True
            Else
                SetNodeText(NodeType.Normal, intFunctionItem)
            End If
        End If

    End Sub

    ''' <summary>
    ''' ProgramKeyの更新・エラーステータス更新
    ''' </summary>
    ''' <param name="objProgramKeyCollection">ProgramKey情報</param>
    ''' <remarks></remarks>
    Private Sub CheckProgramKeyUpdate(ByVal objProgramKeyCollection As Device.Address.CProgramKeyCollection)

        Dim intFunctionItem As Integer = TreeItem_ProgramKeySetting

        If CProgramKey.IsError(objProgramKeyCollection) Then
            SetNodeText(NodeType.OnError, intFunctionItem)
            myIsErrorNode(intFunctionItem) = True
        Else
            If CProgramKey.IsEdited(objProgramKeyCollection) Then
                SetNodeText(NodeType.Edited, intFunctionItem)
                myIsEditedNode(intFunctionItem) = True
            Else
                SetNodeText(NodeType.Normal, intFunctionItem)
            End If
        End If

    End Sub

    ''' <summary>
    ''' PageNameの更新・エラーステータス更新
    ''' </summary>
    ''' <param name="objProgramPageNameList">ページ単位のプログラム情報</param>
    ''' <remarks></remarks>
    Private Sub CheckPageNameUpdate(ByVal objProgramPageNameList As Device.Address.Parameter.CProgramPageNameList)

        Dim intFunctionItem As Integer = TreeItem_PageNameSetting

        ' The page-name tests come from CSubjectContent, the same helper used for subject and
        ' content.
        If CSubjectContent.IsPageNameError(objProgramPageNameList) Then
            SetNodeText(NodeType.OnError, intFunctionItem)
            myIsErrorNode(intFunctionItem) = True
        Else
            If CSubjectContent.IsPageNameEdited(objProgramPageNameList) Then
                SetNodeText(NodeType.Edited, intFunctionItem)
                myIsEditedNode(intFunctionItem) = True
            Else
                SetNodeText(NodeType.Normal, intFunctionItem)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Subject(Titleに相当する)の更新・エラーステータス更新
    ''' </summary>
    ''' <param name="objSubjectSettingList">Subejct情報</param>
    ''' <remarks></remarks>
    Private Sub CheckSubjectUpdate(ByVal objSubjectSettingList As Device.AdminSetting.Permanent.Parameter.CSubjectSettingCollection, _
                                   ByVal objParmanentSetting As Device.AdminSetting.CDevicePermanentSetting, _
                                   ByVal objOriginalParmanentSetting As Device.AdminSetting.CDevicePermanentSetting)

        Dim intFunctionItem As Integer = TreeItem_TitleSetting

        ' The error is judged from the subject list alone. The edit is judged by comparing the two
        ' whole permanent-settings objects that UpdateAddressTree passes from DeviceData and
        ' DeviceDataB02.
        If CSubjectContent.IsSubjectError(objSubjectSettingList) Then
            SetNodeText(NodeType.OnError, intFunctionItem)
            myIsErrorNode(intFunctionItem) = True
        Else
            If CSubjectContent.IsSubjectEdited(objParmanentSetting, objOriginalParmanentSetting) Then
                SetNodeText(NodeType.Edited, intFunctionItem)
                myIsEditedNode(intFunctionItem) = True
            Else
                SetNodeText(NodeType.Normal, intFunctionItem)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Content(Textに相当する)の更新・エラーステータス更新
    ''' </summary>
    ''' <param name="objContentSettingList">Content情報</param>
    ''' <remarks></remarks>
    Private Sub CheckContentUpdate(ByVal objContentSettingList As Device.AdminSetting.Permanent.Parameter.CContentSettingCollection, _
                                   ByVal objParmanentSetting As Device.AdminSetting.CDevicePermanentSetting, _
                                   ByVal objOriginalParmanentSetting As Device.AdminSetting.CDevicePermanentSetting)

        Dim intFunctionItem As Integer = TreeItem_TextSetting

        If CSubjectContent.IsContentError(objContentSettingList) Then
            SetNodeText(NodeType.OnError, intFunctionItem)
            myIsErrorNode(intFunctionItem) = True
        Else
            ' This mirrors CheckSubjectUpdate for the content list, comparing the same two
            ' permanent-settings objects and writing to TreeItem_TextSetting.
            If CSubjectContent.IsContentEdited(objParmanentSetting, objOriginalParmanentSetting) Then
                SetNodeText(NodeType.Edited, intFunctionItem)
                myIsEditedNode(intFunctionItem) = True
            Else
                SetNodeText(NodeType.Normal, intFunctionItem)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Prefixの更新・エラーステータス更新
    ''' </summary>
    ''' <param name="objPrefixSettingCollection">Prefix情報</param>
    ''' <remarks></remarks>
    Private Sub CheckPrefixSuffixUpdate(ByVal objPrefixSettingCollection As Device.AdminSetting.Permanent.Parameter.CPrefixSettingCollection, ByVal objSuffixSettingCollection As Device.AdminSetting.Permanent.Parameter.CSuffixSettingCollection)

        Dim intFunctionItem As Integer = TreeItem_PrefixSetting

        ' The prefix error is checked before anything about the suffix list, so when both lists
        ' are faulty the suffix is never examined.
        If CPrefixSuffix.IsPrefixError(objPrefixSettingCollection) Then
            SetNodeText(NodeType.OnError, intFunctionItem)
            myIsErrorNode(intFunctionItem) = True
        Else
            ' This order sets the precedence: prefix error, then suffix error, then prefix edited,
            ' then suffix edited. One node and one pair of flags stand for both lists, so an error
            ' in either list outranks an edit in either list.
            If CPrefixSuffix.IsSuffixError(objSuffixSettingCollection) Then
                SetNodeText(NodeType.OnError, intFunctionItem)
                myIsErrorNode(intFunctionItem) = True
            ElseIf CPrefixSuffix.IsPrefixEdited(objPrefixSettingCollection) Then
                SetNodeText(NodeType.Edited, intFunctionItem)
                myIsEditedNode(intFunctionItem) = True
            ElseIf CPrefixSuffix.IsSuffixEdited(objSuffixSettingCollection) Then
                SetNodeText(NodeType.Edited, intFunctionItem)
                myIsEditedNode(intFunctionItem) = True
            Else
                SetNodeText(NodeType.Normal, intFunctionItem)
            End If
        End If

    End Sub

#End Region

    ''' <summary>
    ''' ノードのテキスト更新
    ''' </summary>
    ''' <param name="enmNodeType">更新状態</param>
    ''' <param name="intFunctionItem">対象アイテム</param>
    ''' <remarks>
    ''' ノードのテキストに更新・エラー等の状態を持たせる
    ''' </remarks>
    Private Sub SetNodeText(ByVal enmNodeType As NodeType, ByVal intFunctionItem As Integer)

        ' The label is rebuilt from the base string and the node is restyled: regular for Normal,
        ' bold with a bracketed edited tag for Edited, and bold italic with a bracketed error tag
        ' for OnError.
        Dim strText As New StringBuilder
        Dim myFont As Font = Nothing

        ' An item whose TreeNode slot is Nothing is skipped without any change, so the checks may
        ' run before that node has been created.
        If Not (FunctionNodeArray(intFunctionItem) Is Nothing) Then

            ' Each call restarts from the base string in FunctionStringArray, so repeated calls
            ' replace an earlier tag instead of stacking tags.
            strText.Append(FunctionStringArray(intFunctionItem))

            Dim nodeSrc As TreeNode = FunctionNodeArray(intFunctionItem)

            Select Case enmNodeType
                Case NodeType.Normal
                    ' Normal adds no tag and no padding, so the label goes back to the bare base
                    ' string.
                    myFont = New Font(nodeSrc.NodeFont.Name, nodeSrc.NodeFont.Size, FontStyle.Regular)
                Case NodeType.Edited
                    strText.Append("(" & myEditedResource & ")")
                    ' The padding adds as many spaces as the text already has, doubling its
                    ' length. For example, a base of "User" with a tag text of "Err" gives
                    ' "User(Err)", 9 characters, then 9 spaces, 18 characters in all.
                    strText.Append(Space(Len(strText.ToString)))
                    myFont = New Font(nodeSrc.NodeFont.Name, nodeSrc.NodeFont.Size, FontStyle.Bold)
                Case NodeType.OnError
                    strText.Append("(" & myErrorResource & ")")
                    strText.Append(Space(Len(strText.ToString)))
                    ' The error case uses the same tag and padding as the edited case. Only the
                    ' italic style and the resource text tell the two apart.
                    myFont = New Font(nodeSrc.NodeFont.Name, nodeSrc.NodeFont.Size, FontStyle.Bold Or FontStyle.Italic)
            End Select

            ' The new font is assigned only when the node already carries its own NodeFont, and it
            ' keeps that font's name and size, changing only the style.
            If Not (nodeSrc.NodeFont Is Nothing) Then
                nodeSrc.NodeFont = myFont
            End If

            nodeSrc.Text = strText.ToString

            nodeSrc = Nothing

        End If

    End Sub

#Region "Check Valid"

    ''' <summary>
    ''' SendGroupが選択可能かを返す
    ''' </summary>
    ''' <returns>選択可否</returns>
    ''' <remarks>
    ''' 同一SendGroupに同一Operation登録不可対策
    ''' </remarks>
    Public Function IsEnableSendMode(ByVal strSendGroup As String, ByVal strSendMode As String, ByVal objDeviceInfo As CDevice, Optional ByVal objProgramKey As Device.Address.CProgramKey = Nothing) As Boolean

        ' The DoNotCare group accepts every mode before the mode string is looked at, so
        ' objDeviceInfo is not consulted in that case.
        Select Case strSendGroup
            Case "DoNotCare"
                Return True
        End Select

        'Check SendMode is enable
        Select Case strSendMode
            ' Modes are matched by their string value, and each case returns the result of its own
            ' support test unchanged.
            Case "Email"
                Return IsSupportEmail(objDeviceInfo)
            Case "Ftp"
                ' Ftp, Smb and Fax pass the group on because their answer depends on it. Ftp and
                ' Smb are refused for the Fax group, and Fax is refused for any other group.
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
            ' None is allowed whatever the device supports.
            Case "None"
                Return True
            Case "Abbr"
                ' Abbr and GroupAbbr also receive the optional program key, which is Nothing
                ' unless the caller supplies one.
                Return IsSupportAbbr(objProgramKey, objDeviceInfo)
            Case "GroupAbbr"
                Return IsSupportGroup(objProgramKey, objDeviceInfo)
            Case "WebDav"
                Return IsSupportWebDAV(objDeviceInfo)
            Case Else
                ' An unlisted mode leaves the Select without a Return, so the function gives the
                ' Boolean default, False.
                Exit Select
        End Select

    End Function

    ''' <summary>
    ''' SendGroupが選択可能かを返す
    ''' </summary>
    ''' <returns>選択可否</returns>
    ''' <remarks></remarks>
    Public Function IsEnableSendGroup(ByVal objDeviceInfo As CDevice, ByVal strSendGroup As String) As Boolean

        Select Case strSendGroup
            Case "Scan"
                Return objDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportScan
            Case "Fax"
                ' The Fax group is enabled when the device supports fax or when its system
                ' connection reports IsPrefixSuffix, so a device without fax can still offer this
                ' group.
                Return (objDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportFax OrElse objDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SystemConnection.IsPrefixSuffix)
            ' Any group other than Scan and Fax ends without a Return and gives False, including
            ' DoNotCare, which IsEnableSendMode accepts on its own.
            Case Else
                Exit Select
        End Select

    End Function

    ''' <summary>
    ''' Emailが選択可能かを返す
    ''' </summary>
    ''' <returns>選択可否</returns>
    ''' <remarks></remarks>
    Public Function IsSupportEmail(ByVal objDeviceInfo As CDevice) As Boolean

        ' Email has no support flag to test. The result is True whenever the chain down to
        ' SupportFunction can be evaluated, and False if evaluating it throws, for example when
        ' objDeviceInfo is Nothing.
        Try

            With objDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction
                Return True
            End With

        Catch ex As Exception

            Return False

        End Try

    End Function


    ''' <summary>
    ''' Ftpが選択可能かを返す
    ''' </summary>
    ''' <returns>選択可否</returns>
    ''' <remarks></remarks>
    Public Function IsSupportFtp(ByVal objDeviceInfo As CDevice, ByVal strSendGroup As String) As Boolean

        ' The group test comes before any device data is read, so the Fax group is refused even
        ' when the device data cannot be reached.
        Try

            'SupportSendGroupがFaxの場合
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

    ''' <summary>
    ''' WebDAVが選択可能かを返す
    ''' </summary>
    ''' <returns>選択可否</returns>
    ''' <remarks></remarks>
    Public Function IsSupportWebDAV(ByVal objDeviceInfo As CDevice) As Boolean
        Try
            With objDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction
                ' And evaluates both sides, so the WebDav setting is always read. If that read
                ' throws, the Catch returns False, just as it would for a device without scan
                ' support.
                Return (.IsSupportScan And objDeviceInfo.DeviceData.DeviceAdminSetting.NetworkSetting.WebDav.IsEnable)
            End With

        Catch ex As Exception
            Return False
        End Try
    End Function


    ''' <summary>
    ''' Smbが選択可能かを返す
    ''' </summary>
    ''' <returns>選択可否</returns>
    ''' <remarks></remarks>
    Public Function IsSupportSmb(ByVal objDeviceInfo As CDevice, ByVal strSendGroup As String) As Boolean

        Try

            ' This uses the same rule as IsSupportFtp: refused for the Fax group, otherwise it
            ' follows scan support.
            If strSendGroup = "Fax" Then
                'SupportSendGroupがFaxの場合
                Return False
            End If

            With objDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction
                Return .IsSupportScan
            End With

        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>The send group of the fax destinations (the "Fax" the other checks compare with).</summary>
    Private Const SELECTLIST_SENDGROUP_FAX As String = "Fax"

    ''' <summary>
    ''' Faxが選択可能かを返す
    ''' </summary>
    ''' <returns>選択可否</returns>
    ''' <remarks></remarks>
    Public Function IsSupportFax(ByVal objDeviceInfo As CDevice, ByVal strSendGroup As String) As Boolean

        Try

            'SupportSendGroupがFax以外の場合
            If (strSendGroup <> SELECTLIST_SENDGROUP_FAX) Then
                ' The group is compared with the constant, while IsSupportFtp and IsSupportSmb use
                ' the literal "Fax". Both hold the same text, so the three functions agree on the
                ' group.
                Return False
            End If

            With objDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction
                If Not .IsSupportFax Then
                    ' Without fax support the result is whatever IsSupportPrefixSuffix returns,
                    ' rather than a plain False.
                    Return IsSupportPrefixSuffix(objDeviceInfo)
                End If

                Return True
            End With

        Catch ex As Exception
            Return False
        End Try


    End Function

    ''' <summary>
    ''' Fax2ndが選択可能かを返す
    ''' </summary>
    ''' <returns>選択可否</returns>
    ''' <remarks></remarks>
    Public Function IsSupportFax2nd(ByVal objDeviceInfo As CDevice, ByVal strSendGroup As String) As Boolean

        Try

            'SupportSendGroupがFax以外の場合
            If (strSendGroup <> SELECTLIST_SENDGROUP_FAX) Then
                Return False
            End If

            With objDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction
                ' This uses the same group gate as IsSupportFax but has no fallback: the answer is
                ' the IsSupportFax2nd flag alone.
                Return .IsSupportFax2nd
            End With

        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Boxが選択可能かを返す
    ''' </summary>
    ''' <returns>選択可否</returns>
    ''' <remarks></remarks>
    Public Function IsSupportBox(ByVal objDeviceInfo As CDevice) As Boolean

        ' It returns True for every device without reading objDeviceInfo, so the Catch is never
        ' reached and the Box mode is always offered through IsEnableSendMode.
        Try
            'BOX送信はRTUA(Filing Mode)に対する送信と、PP-IC(Bodyへの送信)がある。
            'RTUA(Filing Mode)に対する送信機能はB010"まで"は非対応で、B020以降に対応する。
            'PP-IC(Bodyへの送信)に対する送信機能はB040"まで"は非対応で、B050以降に対応する。
            'RTUAへの送信とBODYへの送信が混在する場合あり。そのため現状ではどちらかは対応しているものとする。それらの判定はRTUA AddressFileLib内にて実施する。
            Return True

        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' BoxBodyが選択可能かを返す
    ''' </summary>
    ''' <returns>選択可否</returns>
    ''' <remarks></remarks>
    Public Function IsSupportBoxBody(ByVal objDeviceInfo As CDevice) As Boolean

        ' It returns False for every device, so IsEnableSendMode never offers the BoxBody mode.
        Try
            'BOX送信はRTUA(Filing Mode)に対する送信と、PP-IC(Bodyへの送信)がある。
            'RTUA(Filing Mode)に対する送信機能はB010"まで"は非対応で、B020以降に対応する。
            'PP-IC(Bodyへの送信)に対する送信機能はB040"まで"は非対応で、B050以降に対応する。
            'RTUAへの送信とBODYへの送信が混在する場合あり。そのため現状ではどちらかは対応しているものとする。それらの判定はRTUA AddressFileLib内にて実施する。
            Return False

        Catch ex As Exception
            Return False
        End Try

    End Function

#End Region

End Class
End Namespace
