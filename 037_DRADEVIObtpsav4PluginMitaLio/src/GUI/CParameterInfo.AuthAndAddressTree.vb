' Computes a Normal, Edited or OnError state for each authentication and address-book node in the
' settings tree from a device object, then restyles the nodes to match. UpdateAuthTree and
' UpdateAddressTree each run one Check routine per child node. Each routine asks a Utility checker
' for the error state first and the edited state second, writes the node text, and sets that
' child's entry in the shared myIsErrorNode or myIsEditedNode arrays. Only after every child check
' has run does the parent roll-up read those arrays, so node 4 (authentication) and node 7
' (address book) reflect their children. The public functions at the end decide, from the device's
' support flags, whether a send group or send mode can be offered.
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting

Namespace GUI
    Partial Public Class CParameterInfo

#Region " <共通I/Fメソッド実装> "

#Region "CheckSettingUpdate"

#Region "Function"
        '/**
        ' * [機能]  指定された機能ツリーノードタイプとリスト数を調べ、リスト中に指定された機能ツリーノードタイプが
        ' *        存在するか調べる(存在した場合のみ、チェックする)
        ' * 
        ' * [引数]  <  IN>  enmFunctionTreeNodeType:機能ツリーノードタイプ
        ' *                | > 指定された機能ツリーノードタイプに対応した値
        ' * 
        ' * [戻値]  リストインデックス
        ' * 
        ' */
        Private Function NodeToIndex(ByVal enmFunctionTreeNodeType As CMitaLioTypes.FunctionTreeNodeType) As Integer
            ' Searches FunctionValueArray from the start for the first slot holding the requested
            ' node type. The result stays -1 when nothing matches, and also when the array is
            ' empty, because UBound of a zero-length array is -1 and the loop body never runs.
            Dim intFunctionIndex As Integer = -1
            For i As Integer = 0 To UBound(FunctionValueArray)
                If (FunctionValueArray(i) = enmFunctionTreeNodeType) Then
                    intFunctionIndex = i
                    ' Exit For keeps the first match, so the lowest index wins when node types
                    ' repeat; e.g. values {3, 7, 7} searched for 7 give 1.
                    Exit For
                End If
            Next

            ' Callers must test for -1 before using the result as an array index.
            Return intFunctionIndex
        End Function

#End Region

#Region "Authentication"


#Region "Update"
        '/**
        ' * [機能]  認証設定が更新されているかチェックする
        ' * 
        ' * [引数]  <  IN>  objDevice:デバイス情報
        ' * 
        ' * [戻値]  なし
        ' * 
        ' */
        Private Sub UpdateAuthTree(ByVal objDevice As DataObjectV401.CDevice)
            ' Every child check below must run before the roll-up, because IsAuthSettingError and
            ' IsAuthSettingEdited only read the flags those checks set. The empty Catch swallows
            ' any exception in the chain. An exception also skips the remaining checks and leaves
            ' node 4's text as it was.
            Try
                With objDevice

                    ' 機能設定
                    Call CheckAuthSettingUpdate(.DeviceData.Authentication.AuthSetting)

                    ' トラック
                    Call CheckTrackUpdate(.DeviceData.Authentication.TrackCollection)

                    ' ユーザー
                    Call CheckUserUpdate(.DeviceData.Authentication.UserCollection)

                    ' サーバー設定
                    Call CheckAuthServerSettingUpdate(.DeviceData.Authentication.AuthSetting.AuthMode.ServerSetting)

                    'アドレス制限
                    Call CheckProhibitionSettingUpdate(.DeviceData.DeviceAdminSetting.PermanentSetting.OperationLevel)

                End With

                '認証ツリーのチェック
                If (IsAuthSettingError()) Then
                    'エラー時処理
                    Call SetNodeText(NodeType.OnError, 4)
                    ' Error takes precedence: once any child is in error the parent shows OnError
                    ' even if other children are only edited. The Return stops the Edited branch
                    ' from overwriting that state.
                    Return
                End If

                '編集時処理
                If (IsAuthSettingEdited()) Then
                    ' This is reached only when no child is in error. A single edited child, e.g.
                    ' only the user list, is enough to mark node 4 Edited.
                    Call SetNodeText(NodeType.Edited, 4)
                    Return
                End If

                '各ノード正常時の処理
                Call SetNodeText(NodeType.Normal, 4)

            Catch ex As Exception

            End Try

        End Sub

#End Region

#Region "IsAuthSettingError"
        '/**
        ' * [機能]  認証設定において、エラーノードが存在するかチェックする
        ' * 
        ' * [引数]  なし
        ' * 
        ' * [戻値]  True　　　：エラーが存在する
        ' *         False      ：エラーが存在しない
        ' * 
        ' */
        Private Function IsAuthSettingError() As Boolean
            ' 機能設定チェック
            If myIsErrorNode(4) Then Return True

            ' サーバー設定チェック
            If myIsErrorNode(TreeItem_AuthModeServer) Then Return True

            ' トラックチェック
            If myIsErrorNode(5) Then Return True

            ' ユーザーチェック
            If myIsErrorNode(6) Then Return True

            ' アドレス制限チェック
            If myIsErrorNode(TreeItem_ProhibitionSetting) Then Return True

            ' Returns False only when none of the five authentication flags tested above is set.
            ' The order of the tests changes which test short-circuits, not the result.
            Return False
        End Function
#End Region

#Region "IsAuthSettingEdited"
        '/**
        ' * [機能]  認証設定において、編集されているノードが存在するかチェックする
        ' * 
        ' * [引数]  なし
        ' * 
        ' * [戻値]  True　　　：編集されたノードが存在する
        ' *         False      ：編集されたノードが存在しない
        ' * 
        ' */
        Private Function IsAuthSettingEdited() As Boolean
            ' 機能設定チェック
            If myIsEditedNode(4) Then Return True

            ' サーバー設定チェック
            If myIsEditedNode(TreeItem_AuthModeServer) Then Return True

            ' トラックチェック
            If myIsEditedNode(5) Then Return True

            ' ユーザーチェック
            If myIsEditedNode(6) Then Return True

            ' アドレス制限チェック
            If myIsEditedNode(TreeItem_ProhibitionSetting) Then Return True

            ' Tests the same five indexes as IsAuthSettingError, so the error and edited roll-ups
            ' cover the same children.
            Return False
        End Function
#End Region

#Region "Update Each Item"

#Region "機能設定"
        '----------------------------------------------------------------------------
        '	機能	:認証設定のエラーと編集状態をチェック
        '	注意	:
        '	備考	:
        '	戻り値	:
        '	機能説明:CheckAuthSettingUpdate
        '	引数	:(In) objAuthSetting
        '	作成日	:2009/04/30
        '===========================================================================
        Private Sub CheckAuthSettingUpdate(ByVal objAuthSetting As DataObjectV401.Device.UserAuth.CAuthSetting)
            ' Unlike the other child checks, this one only sets a flag and never calls
            ' SetNodeText. Node 4 is both this setting's own node and the authentication parent,
            ' so its text is written once, by the roll-up in UpdateAuthTree.
            If (Utility.CAuthSetting.IsError(objAuthSetting)) Then
                ' Error wins over edited: when both hold, only myIsErrorNode is set.
                myIsErrorNode(4) = True
            ElseIf (Utility.CAuthSetting.IsEdited(objAuthSetting)) Then
                myIsEditedNode(4) = True
            End If
        End Sub

#End Region

#Region "トラック設定"

        '********************************************************************************
        '   パラメータ
        '　　objTrackCollection: CTrackInfoCollection 
        '
        '   戻り値
        '
        '   機能説明:トラック設定のエラーと編集状態をチェック 
        '   作成日：2010.03.01
        '********************************************************************************
        Private Sub CheckTrackUpdate(ByVal objTrackCollection As DataObjectV401.Device.UserAuth.CTrackInfoCollection)
            ' Index 5 is the track node; the literal 5 read in IsAuthSettingError and
            ' IsAuthSettingEdited must stay in step with it.
            Const intSubTreeItem As Integer = 5

            ' Error is tested before edited, so a collection that is both shows OnError and sets
            ' only the error flag. In the Normal branch neither flag is written.
            If Utility.CTrack.IsError(objTrackCollection) Then
                SetNodeText(NodeType.OnError, intSubTreeItem)
                myIsErrorNode(intSubTreeItem) = True
            ElseIf Utility.CTrack.IsEdited(objTrackCollection) Then
                SetNodeText(NodeType.Edited, intSubTreeItem)
                myIsEditedNode(intSubTreeItem) = True
            Else
                SetNodeText(NodeType.Normal, intSubTreeItem)
            End If
        End Sub

#End Region

#Region "ユーザー設定"

        Private Sub CheckUserUpdate(ByVal objUserCollection As DataObjectV401.Device.UserAuth.CUserInfoCollection)
            ' Index 6 is the user node, matched by the literal 6 in both authentication roll-up
            ' functions.
            Const intSubTreeItem As Integer = 6
            If (Utility.CUser.IsError(objUserCollection)) Then
                '  シートのタイトル中のエラー中を表示　
                SetNodeText(NodeType.OnError, intSubTreeItem)
                myIsErrorNode(intSubTreeItem) = True
            ElseIf (Utility.CUser.IsEdited(objUserCollection)) Then
                ' シートのタイトル中の編集されている場合　（）内に表示　
                SetNodeText(NodeType.Edited, intSubTreeItem)
                myIsEditedNode(intSubTreeItem) = True
            Else
                ' シートのタイトルを表示　：
                SetNodeText(NodeType.Normal, intSubTreeItem)
            End If
        End Sub

#End Region

#Region "サーバー設定"
        Private Sub CheckAuthServerSettingUpdate(ByVal objServerSetting As DataObjectV401.Device.UserAuth.Parameter.CServerSetting)
            ' The roll-ups test the same TreeItem_AuthModeServer constant, so changing its value
            ' moves both the node text and the flag this method writes.
            Const intSubTreeItem As Integer = TreeItem_AuthModeServer

            ' The object passed in is AuthSetting.AuthMode.ServerSetting. If any link in that
            ' chain is Nothing, the call in UpdateAuthTree throws, and the rest of the
            ' authentication update is skipped.
            If Utility.CAuthServerSetting.IsError(objServerSetting) Then
                ' エラーの場合
                SetNodeText(NodeType.OnError, intSubTreeItem)
                myIsErrorNode(intSubTreeItem) = True
            ElseIf Utility.CAuthServerSetting.IsEdited(objServerSetting) Then
                ' 編集の場合
                SetNodeText(NodeType.Edited, intSubTreeItem)
                myIsEditedNode(intSubTreeItem) = True
            Else
                ' シートのタイトルを表示
                SetNodeText(NodeType.Normal, intSubTreeItem)
            End If
        End Sub

#End Region

#Region "操作制限設定"
        ''' <summary>
        ''' Reads the admin setting's OperationLevel rather than the Authentication data, yet its
        ''' flags feed the authentication roll-up. An operation-level error therefore marks node 4
        ''' OnError.
        ''' </summary>
        Private Sub CheckProhibitionSettingUpdate(ByVal objOperationLevel As DataObjectV401.Device.AdminSetting.Permanent.COperationLevel)
            Const intSubTreeItem As Integer = TreeItem_ProhibitionSetting
            If Utility.CAuthProhibitionSetting.IsError(objOperationLevel) Then
                ' エラーの制限設定がある場合　シートのタイトル中のエラー中を表示　
                SetNodeText(NodeType.OnError, intSubTreeItem)
                myIsErrorNode(intSubTreeItem) = True

            ElseIf Utility.CAuthProhibitionSetting.IsEdited(objOperationLevel) Then
                ' 編集されている場合　
                SetNodeText(NodeType.Edited, intSubTreeItem)
                myIsEditedNode(intSubTreeItem) = True

            Else
                ' シートのタイトルを表示　：

                SetNodeText(NodeType.Normal, intSubTreeItem)
            End If
        End Sub
#End Region

#End Region

#End Region

#Region "アドレス帳機能項目チェック"

#Region "Update"

        '/**
        ' * [機能]  アドレス帳機能設定が更新されているかチェックする
        ' * 
        ' * [引数]  <  IN>  objDevice:デバイス情報
        ' * 
        ' * [戻値]  なし
        ' * 
        ' */
        Private Sub UpdateAddressTree(ByVal objDevice As DataObjectV401.CDevice)
            ' Follows the same pattern as UpdateAuthTree for the address-book parent, node 7:
            ' seven child checks set flags, then the roll-up picks OnError, Edited or Normal in
            ' that order of precedence. The subject and content checks receive both the DeviceData
            ' and the DeviceDataB02 permanent settings, because their edited state comes from
            ' comparing the two.
            Try
                With objDevice

                    ' アドレス帳
                    Call CheckAbbrUpdate(.DeviceData.Address.AbbrCollection)

                    ' アドレス帳(グループ)
                    Call CheckGroupAbbrUpdate(.DeviceData.Address.GroupAbbrCollection)

                    ' プログラムキー
                    Call CheckProgramKeyUpdate(.DeviceData.Address.ProgramKeyCollection)

                    ' プログラムキーページ名
                    Call CheckPageNameUpdate(.DeviceData.Address.ProgramPageNameInf.ProgramPageNameList)

                    ' タイトル設定
                    Call CheckSubjectUpdate(.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.SubjectSettingList _
                                            , .DeviceData.DeviceAdminSetting.PermanentSetting _
                                            , .DeviceDataB02.DeviceAdminSetting.PermanentSetting)
                    ' テキスト設定
                    Call CheckContentUpdate(.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.ContentSettingList _
                                            , .DeviceData.DeviceAdminSetting.PermanentSetting _
                                            , .DeviceDataB02.DeviceAdminSetting.PermanentSetting)

                    ' 接頭辞・接尾辞設定
                    Call CheckPrefixSuffixUpdate(.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.PrefixSettingList _
                                               , .DeviceData.DeviceAdminSetting.PermanentSetting.Scan.SuffixSettingList)

                End With

                ' アドレス帳ツリーのチェック
                If (IsAddressSettingError()) Then
                    'エラー時処理
                    Call SetNodeText(NodeType.OnError, 7)
                    ' Returning here keeps the error text from being replaced by the edited text
                    ' below.
                    Return
                End If

                '編集時処理
                If (IsAddressSettingEdited()) Then
                    Call SetNodeText(NodeType.Edited, 7)
                    Return
                End If

                '各ノード正常時の処理
                Call SetNodeText(NodeType.Normal, 7)

            Catch ex As Exception

            End Try

        End Sub

#End Region

#Region "IsAddressSettingError"
        '/**
        ' * [機能]  アドレス帳設定において、エラーノードが存在するかチェックする
        ' * 
        ' * [引数]  なし
        ' * 
        ' * [戻値]  True　　　：エラーが存在する
        ' *         False      ：エラーが存在しない
        ' * 
        ' */
        Private Function IsAddressSettingError() As Boolean
            'アドレス帳設定チェック
            If myIsErrorNode(8) Then Return True

            'アドレス帳設定（グループ）チェック
            If myIsErrorNode(9) Then Return True

            'プログラムキー設定チェック
            If myIsErrorNode(TreeItem_ProgramKeySetting) Then Return True

            'プログラムキーページ名設定チェック
            If myIsErrorNode(TreeItem_PageNameSetting) Then Return True

            'タイトル編集設定チェック
            If myIsErrorNode(TreeItem_TitleSetting) Then Return True

            'テキスト編集設定チェック
            If myIsErrorNode(TreeItem_TextSetting) Then Return True

            '接頭辞設定チェック
            If myIsErrorNode(TreeItem_PrefixSetting) Then Return True

            ' TreeItem_PrefixSetting carries both the prefix and the suffix state, because
            ' CheckPrefixSuffixUpdate writes both lists into it. A suffix error alone therefore
            ' also turns node 7 OnError.
            Return False
        End Function
#End Region

#Region "IsAddressSettingEdited"
        '/**
        ' * [機能]  アドレス帳設定において、更新されているノードが存在するかチェックする
        ' * 
        ' * [引数]  なし
        ' * 
        ' * [戻値]  True　　　：更新されたノードが存在する
        ' *         False      ：更新されたノードが存在しない
        ' * 
        ' */
        Private Function IsAddressSettingEdited() As Boolean
            'アドレス帳設定チェック
            If myIsEditedNode(8) Then Return True

            'アドレス帳設定（グループ）チェック
            If myIsEditedNode(9) Then Return True

            'プログラムキー設定チェック
            If myIsEditedNode(TreeItem_ProgramKeySetting) Then Return True

            'プログラムキーページ名設定チェック
            If myIsEditedNode(TreeItem_PageNameSetting) Then Return True

            'タイトル編集設定チェック
            If myIsEditedNode(TreeItem_TitleSetting) Then Return True

            'テキスト編集設定チェック
            If myIsEditedNode(TreeItem_TextSetting) Then Return True

            '接頭辞設定チェック
            If myIsEditedNode(TreeItem_PrefixSetting) Then Return True

            ' Tests the same seven indexes as IsAddressSettingError.
            Return False
        End Function
#End Region

#Region "管理者設定国チェック"

        ''' <summary>
        ''' Maps an edit flag to the error state. OnError and OnErrorDuplicate count as errors;
        ''' every other value returns False, including the edited flags.
        ''' </summary>
        Private Function IsAdminSettingError(ByVal enmEditFlag As DataObjectV401.Device.Common.CEnumDefine.EEditFlag) As Boolean
            Select Case enmEditFlag
                Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.OnError _
                , DataObjectV401.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' Appended, Modified and Deleted count as edited. The error flags and any other value
        ''' return False, so this helper and IsAdminSettingError never both return True for the same
        ''' flag.
        ''' </summary>
        Private Function IsAdminSettingEdited(ByVal enmEditFlag As DataObjectV401.Device.Common.CEnumDefine.EEditFlag) As Boolean
            Select Case enmEditFlag
                Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Appended _
                , DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Modified _
                , DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Deleted

                    Return True

                Case Else
                    Return False
            End Select
        End Function

#End Region

#Region "アドレス帳設定"

        Private Sub CheckAbbrUpdate(ByVal objAbbrCollection As DataObjectV401.Device.Address.CAbbrCollection)
            ' Index 8 is the address-book node, read back by the literal 8 in both address roll-up
            ' functions.
            Const intSubTreeItem As Integer = 8
            If (Utility.CAbbr.IsError(objAbbrCollection)) Then
                '  シートのタイトル中のエラー中を表示　
                SetNodeText(NodeType.OnError, intSubTreeItem)
                myIsErrorNode(intSubTreeItem) = True
            ElseIf (Utility.CAbbr.IsEdited(objAbbrCollection)) Then
                ' シートのタイトル中の編集されている場合　（）内に表示　
                SetNodeText(NodeType.Edited, intSubTreeItem)
                myIsEditedNode(intSubTreeItem) = True
            Else
                ' シートのタイトルを表示　：
                SetNodeText(NodeType.Normal, intSubTreeItem)
            End If
        End Sub

#End Region

#Region "アドレス帳設定（グループ）"

        Private Sub CheckGroupAbbrUpdate(ByVal objGroupAbbrCollection As DataObjectV401.Device.Address.CGroupAbbrCollection)
            ' Index 9 is the group address node, matched by the literal 9 in both address
            ' roll-ups.
            Const intSubTreeItem As Integer = 9
            If (Utility.CGroupAbbr.IsError(objGroupAbbrCollection)) Then
                '  シートのタイトル中のエラー中を表示　
                SetNodeText(NodeType.OnError, intSubTreeItem)
                myIsErrorNode(intSubTreeItem) = True
            ElseIf (Utility.CGroupAbbr.IsEdited(objGroupAbbrCollection)) Then
                ' シートのタイトル中の編集されている場合　（）内に表示　
                SetNodeText(NodeType.Edited, intSubTreeItem)
                myIsEditedNode(intSubTreeItem) = True
            Else
                ' シートのタイトルを表示　：
                SetNodeText(NodeType.Normal, intSubTreeItem)
            End If
        End Sub

#End Region

#Region "プログラムキー設定"

        Private Sub CheckProgramKeyUpdate(ByVal objProgramKeyCollection As DataObjectV401.Device.Address.CProgramKeyCollection)
            Const intSubTreeItem As Integer = TreeItem_ProgramKeySetting
            ' As in the other checks, error is tested first, so a key collection that is both in
            ' error and edited sets only the error flag.
            If (Utility.CProgramKey.IsError(objProgramKeyCollection)) Then
                '  シートのタイトル中のエラー中を表示　
                SetNodeText(NodeType.OnError, intSubTreeItem)
                myIsErrorNode(intSubTreeItem) = True
            ElseIf (Utility.CProgramKey.IsEdited(objProgramKeyCollection)) Then
                ' シートのタイトル中の編集されている場合　（）内に表示　
                SetNodeText(NodeType.Edited, intSubTreeItem)
                myIsEditedNode(intSubTreeItem) = True
            Else
                ' シートのタイトルを表示　：
                SetNodeText(NodeType.Normal, intSubTreeItem)
            End If
        End Sub

#End Region

#Region "プログラムキーページ名設定"

        Private Sub CheckPageNameUpdate(ByVal objProgramPageNameList As DataObjectV401.Device.Address.Parameter.CProgramPageNameList)
            Const intSubTreeItem As Integer = TreeItem_PageNameSetting
            ' Both page-name tests come from Utility.CSubjectContent and receive only the
            ' page-name list.
            If (Utility.CSubjectContent.IsPageNameError(objProgramPageNameList)) Then
                SetNodeText(NodeType.OnError, intSubTreeItem)
                myIsErrorNode(intSubTreeItem) = True
            ElseIf (Utility.CSubjectContent.IsPageNameEdited(objProgramPageNameList)) Then
                SetNodeText(NodeType.Edited, intSubTreeItem)
                myIsEditedNode(intSubTreeItem) = True
            Else
                SetNodeText(NodeType.Normal, intSubTreeItem)
            End If
        End Sub
#End Region

#Region "タイトル編集設定"

        Private Sub CheckSubjectUpdate(ByVal objSubjectSettingList As DataObjectV401.Device.AdminSetting.Permanent.Parameter.CSubjectSettingCollection _
                                        , ByVal objParmanentSetting As DataObjectV401.Device.AdminSetting.CDevicePermanentSetting _
                                        , ByVal objOriginalParmanentSetting As DataObjectV401.Device.AdminSetting.CDevicePermanentSetting)
            Const intSubTreeItem As Integer = TreeItem_TitleSetting
            ' The error test looks only at the subject list. The edited test instead compares the
            ' current permanent setting with the DeviceDataB02 one that UpdateAddressTree passes
            ' in as the second argument.
            If (Utility.CSubjectContent.IsSubjectError(objSubjectSettingList)) Then
                SetNodeText(NodeType.OnError, intSubTreeItem)
                myIsErrorNode(intSubTreeItem) = True
            ElseIf (Utility.CSubjectContent.IsSubjectEdited(objParmanentSetting, objOriginalParmanentSetting)) Then
                SetNodeText(NodeType.Edited, intSubTreeItem)
                myIsEditedNode(intSubTreeItem) = True
            Else
                SetNodeText(NodeType.Normal, intSubTreeItem)
            End If
        End Sub

#End Region

#Region "テキスト編集設定"

        Private Sub CheckContentUpdate(ByVal objContentSettingList As DataObjectV401.Device.AdminSetting.Permanent.Parameter.CContentSettingCollection _
                                                            , ByVal objParmanentSetting As DataObjectV401.Device.AdminSetting.CDevicePermanentSetting _
                                                            , ByVal objOriginalParmanentSetting As DataObjectV401.Device.AdminSetting.CDevicePermanentSetting)

            Const intSubTreeItem As Integer = TreeItem_TextSetting
            ' Mirrors CheckSubjectUpdate for the content list: the error state comes from the list
            ' alone, and the edited state from comparing the two permanent settings.
            If (Utility.CSubjectContent.IsContentError(objContentSettingList)) Then
                SetNodeText(NodeType.OnError, intSubTreeItem)
                myIsErrorNode(intSubTreeItem) = True
            ElseIf (Utility.CSubjectContent.IsContentEdited(objParmanentSetting, objOriginalParmanentSetting)) Then
                SetNodeText(NodeType.Edited, intSubTreeItem)
                myIsEditedNode(intSubTreeItem) = True
            Else
                SetNodeText(NodeType.Normal, intSubTreeItem)
            End If
        End Sub

#End Region

#Region "接尾辞設定"

        ''' <summary>
        ''' Prefix and suffix share one node, index 13. The tests run in a fixed order: prefix
        ''' error, prefix edited, suffix error, suffix edited. An edited prefix marks the node Edited
        ''' only when the suffix list holds no error.
        ''' </summary>
        Private Sub CheckPrefixSuffixUpdate(ByVal objPrefixSettingCollection As DataObjectV401.Device.AdminSetting.Permanent.Parameter.CPrefixSettingCollection, _
                                    ByVal objSuffixSettingCollection As DataObjectV401.Device.AdminSetting.Permanent.Parameter.CSuffixSettingCollection)
            Const intSubTreeItem As Integer = TreeItem_PrefixSetting

            If (Utility.CPrefixSuffix.IsPrefixError(objPrefixSettingCollection)) Then
                SetNodeText(NodeType.OnError, intSubTreeItem)
                myIsErrorNode(intSubTreeItem) = True
            ElseIf (Utility.CPrefixSuffix.IsPrefixEdited(objPrefixSettingCollection)) AndAlso Not Utility.CPrefixSuffix.IsSuffixError(objSuffixSettingCollection) Then
                SetNodeText(NodeType.Edited, intSubTreeItem)
                myIsEditedNode(intSubTreeItem) = True
            ElseIf (Utility.CPrefixSuffix.IsSuffixError(objSuffixSettingCollection)) Then
                ' Worked case: a prefix that is edited plus a suffix in error fails the guard on
                ' the prefix-edited branch and lands here, so the node shows OnError. A clean
                ' prefix with a suffix that is only edited falls through to the last ElseIf and
                ' shows Edited.
                SetNodeText(NodeType.OnError, intSubTreeItem)
                myIsErrorNode(intSubTreeItem) = True
            ElseIf (Utility.CPrefixSuffix.IsSuffixEdited(objSuffixSettingCollection)) Then
                SetNodeText(NodeType.Edited, intSubTreeItem)
                myIsEditedNode(intSubTreeItem) = True
            Else
                SetNodeText(NodeType.Normal, intSubTreeItem)
            End If

        End Sub

#End Region

#End Region

#Region "共通"

        '/**
        ' * [機能]  ツリー文字列設定処理
        ' * 
        ' * [引数]  <  IN>  enmNodeType:対象ノードタイプ
        ' *                |> intFunctionItem:機能項目
        ' * 
        ' * [戻値]  なし
        ' * 
        ' */
        Private Sub SetNodeText(ByVal enmNodeType As NodeType, ByVal intFunctionItem As Integer)
            ' Builds the label from the item's base string in FunctionStringArray. Then replaces
            ' the node font with one of the same name and size, styled Regular for Normal, Bold
            ' for Edited, and Bold Italic for OnError.
            Dim stbItemString As New System.Text.StringBuilder()
            Dim stlCurrentFont As Font = Nothing
            ' An index with no tree node returns at once, so the call changes nothing for items
            ' that have no node.
            If (FunctionNodeArray(intFunctionItem) Is Nothing) Then
                Return
            End If

            Call stbItemString.Append(FunctionStringArray(intFunctionItem))
            With FunctionNodeArray(intFunctionItem)
                '機能項目現在フォントの取得
                '現在表示しているフォントのサイズとスタイルを元に変更する

                Select Case (enmNodeType)
                    Case NodeType.Normal
                        '正常
                        stlCurrentFont = New Font(.NodeFont.Name, .NodeFont.Size, FontStyle.Regular)

                    Case NodeType.Edited
                        '編集あり
                        stbItemString.Append("(")
                        stbItemString.Append(Me.myEditedResource)
                        stbItemString.Append(")")
                        ' Pads the label with as many spaces as it already has characters, which
                        ' doubles its length. E.g. base "User" with resource "Edited" gives
                        ' "User(Edited)", 12 characters, plus 12 spaces, 24 in all.
                        stbItemString.Append(Space(Len(stbItemString.ToString())))
                        stlCurrentFont = New Font(.NodeFont.Name, .NodeFont.Size, FontStyle.Bold)

                    Case NodeType.OnError
                        'エラー
                        stbItemString.Append("(")
                        stbItemString.Append(Me.myErrorResource)
                        stbItemString.Append(")")
                        ' The error label is doubled the same way as the edited label.
                        stbItemString.Append(Space(Len(stbItemString.ToString())))
                        stlCurrentFont = New Font(.NodeFont.Name, .NodeFont.Size, FontStyle.Italic Or FontStyle.Bold)
                End Select
                ' The new font is assigned only when the node already has a NodeFont. For Normal
                ' the label is just the base string, with no suffix or padding.
                If Not (.NodeFont Is Nothing) Then
                    .NodeFont = stlCurrentFont
                End If

                '機能項目のテキストを設定
                .Text = stbItemString.ToString()
            End With
        End Sub

#End Region

#Region "Send Setting Disable"

        ''' <summary>
        ''' Decides whether a send mode may be offered. A "DoNotCare" group allows every mode before
        ''' the mode is even examined; otherwise the mode string selects a support check.
        ''' </summary>
        Public Function IsEnableSendMode(ByVal strSendGroup As String, ByVal strSendMode As String, ByVal objDeviceInfo As DataObjectV401.CDevice, Optional ByVal objProgramKey As DataObjectV401.Device.Address.CProgramKey = Nothing) As Boolean
            Select Case (strSendGroup)
                Case "DoNotCare"
                    Return True
                Case Else
            End Select

            Select Case (strSendMode)
                Case "Email"
                    Return IsSupportEmail(objDeviceInfo)
                Case "Ftp"
                    ' FTP, SMB and fax checks also take the group, because their answer depends on
                    ' it; e.g. mode "Ftp" in group "Fax" returns False.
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
                    ' Only the Abbr and GroupAbbr checks use objProgramKey, which is Nothing when
                    ' the caller omits it.
                    Return IsSupportAbbr(objProgramKey, objDeviceInfo)
                Case "GroupAbbr"
                    Return IsSupportGroup(objProgramKey, objDeviceInfo)
                Case "WebDav"
                    Return IsSupportWebDAV(objDeviceInfo)
                ' A mode string with no matching Case leaves the Select without a Return, so the
                ' function yields the Boolean default, False.
                Case Else

            End Select
        End Function

        ''' <summary>
        ''' Only the "Scan" and "Fax" groups read a support flag. Any other group name ends the
        ''' Select without a Return and yields False.
        ''' </summary>
        Public Function IsEnableSendGroup(ByVal objDeviceInfo As DataObjectV401.CDevice, ByVal strSendGroup As String) As Boolean
            Select Case (strSendGroup)
                Case "Scan"
                    Return objDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportScan
                Case "Fax"
                    Return objDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportFax
                Case Else

            End Select
        End Function

        ''' <summary>
        ''' Returns True whenever the support-function chain can be evaluated; no flag on it is
        ''' read. A Nothing anywhere along the chain throws, and the Catch turns that into False.
        ''' </summary>
        Public Function IsSupportEmail(ByVal objDeviceInfo As DataObjectV401.CDevice) As Boolean
            Try
                With objDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction
                    Return True
                End With
            Catch ex As Exception
                Return False
            End Try
        End Function

        Public Function IsSupportFtp(ByVal objDeviceInfo As DataObjectV401.CDevice, ByVal strSendGroup As String) As Boolean
            Try
                ' The "Fax" group rules out FTP before the device is consulted; for any other
                ' group, scan support decides.
                If (strSendGroup = "Fax") Then
                    Return False
                End If
                With objDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction
                    Return .IsSupportScan
                End With
            Catch ex As Exception
                Return False
            End Try
        End Function

        Public Function IsSupportWebDAV(ByVal objDeviceInfo As DataObjectV401.CDevice) As Boolean
            Try
                With objDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction
                    ' Uses And rather than AndAlso, so the WebDav setting is read even when scan
                    ' is unsupported. If that read throws, the Catch returns False.
                    Return .IsSupportScan _
                       And _
                       objDeviceInfo.DeviceData.DeviceAdminSetting.NetworkSetting.WebDav.IsEnable
                End With
            Catch ex As Exception
                Return False
            End Try
        End Function

        Public Function IsSupportSmb(ByVal objDeviceInfo As DataObjectV401.CDevice, ByVal strSendGroup As String) As Boolean
            Try
                ' Same rule as FTP: the "Fax" group returns False, and any other group returns the
                ' device's scan support.
                If (strSendGroup = "Fax") Then
                    Return False
                End If
                With objDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction
                    Return .IsSupportScan
                End With
            Catch ex As Exception
                Return False
            End Try
        End Function

        Public Function IsSupportFax(ByVal objDeviceInfo As DataObjectV401.CDevice, ByVal strSendGroup As String) As Boolean
            Try
                ' Fax is allowed only for an empty group. In VB a Nothing string also compares
                ' equal to an empty string, so both reach the support flag, while any named group,
                ' e.g. "Scan" or "Fax", returns False.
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

        Public Function IsSupportFax2nd(ByVal objDeviceInfo As DataObjectV401.CDevice, ByVal strSendGroup As String) As Boolean
            Try
                ' Same group rule as IsSupportFax, but reads the IsSupportFax2nd flag.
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

        Public Function IsSupportBox(ByVal objDeviceInfo As DataObjectV401.CDevice) As Boolean
            Try
                ' Box support does not depend on the device; True is returned for every input.
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        Public Function IsSupportBoxBody(ByVal objDeviceInfo As DataObjectV401.CDevice) As Boolean
            Try
                ' Returns False for every input, so IsEnableSendMode offers the "BoxBody" mode
                ' only through the "DoNotCare" group shortcut.
                Return False
            Catch ex As Exception
                Return False
            End Try
        End Function

#End Region

#End Region

#End Region

    End Class
End Namespace
