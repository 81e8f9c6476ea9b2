' Keeps the labels and fonts of the settings tree in step with the data held in a device object,
' and decides which send destinations that device allows. UpdateAuthTree and UpdateAddressTree
' each run a series of Check routines over parts of a CDevice. Each routine asks a helper class
' whether its section has an error or an edit, restyles its own node through SetNodeText and
' raises a flag in myIsErrorNode or myIsEditedNode. The parent node is then restyled from the OR
' of those flags, so the checks must run before the parent test, and the shown code only ever sets
' a flag to True, never back to False. The send-mode functions map a mode string to a test on the
' device's SupportFunction data, and most of them return False when that data cannot be read.
Imports System.Runtime.InteropServices
Imports System.Text

Imports DRADEVIO.bt.psa.v4.DataObjectV34
Imports DRADEVIO.bt.psa.v4.PSLibrary.CConvert
Imports DRADEVIO.bt.psa.v4.PSLibrary.CCodeConvert
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.Utility
Imports DRADEVIO.bt.psa.v4.PSLibrary

Namespace GUI
Partial Public Class CParameterInfo

    '---Treeview関連-------------------------------------------------------------------

    '機能ツリーのテキスト名称
    '機能ツリーのテキストに対応する項目列挙
    '機能ノード

    '---------------------------------------------------------------------------------

    ''' <summary>
    ''' 列挙を項目番号へ変換します
    ''' </summary>
    ''' <remarks></remarks>
    Private Function NodeToIndex(ByVal enmFunctionTreeNodeType As CiOpPh20PluginTypes.FunctionTreeNodeType) As Integer
        ' Minus one is the result when no slot of FunctionValueArray holds the given node type.
        Dim intItem As Integer = -1

        ' Linear scan over every slot, from 0 to the upper bound of FunctionValueArray.
        For intIndex As Integer = 0 To UBound(FunctionValueArray)
            ' The first match wins. If the node type is held in slots 2 and 5, the loop leaves at
            ' slot 2 and returns 2.
            If (FunctionValueArray(intIndex) = enmFunctionTreeNodeType) Then
                intItem = intIndex
                Exit For
            End If
        Next

        Return intItem
    End Function


    ''' <summary>
    ''' 認証関連項目の実施確認を行い、ノードの文字を更新する
    ''' </summary>
    ''' <param name="objDevice"></param>
    ''' <remarks></remarks>
    Private Sub UpdateAuthTree(ByVal objDevice As DataObjectV34.CDevice)
        ' The flag declared here is never read or returned.
        Dim result As Boolean = False
        ' Any exception in the checks below is swallowed. Nodes already handled keep their new
        ' text, and the parent node text is left unchanged.
        Try
            ' The four checks must run before IsAuthSettingError and IsAuthSettingEdited, because
            ' those two only read the flags that the checks raise.
            With objDevice
                'Deviceからパラメータを取得して、ツリーの状態を更新する
                'Auth Setting
                CheckAuthSettingUpdate(.DeviceData.Authentication.AuthSetting)
                'Track ID
                CheckTrackUpdate(.DeviceData.Authentication.TrackCollection)
                'User infomation
                CheckUserUpdate(.DeviceData.Authentication.UserCollection)
                'Auth Server Setting
                CheckAuthServerSettingUpdate(.DeviceData.Authentication.AuthSetting.AuthMode.ServerSetting)
            End With

            '編集の場合のノードのテキスト更新
            If IsAuthSettingError() Then
                ' Error takes priority over edited. If the user node is in error and the track
                ' node is only edited, the parent shows the error style.
                SetNodeText(NodeType.OnError, TreeItem_AuthSetting)
            ElseIf IsAuthSettingEdited() Then
                ' Reached only when none of the four auth flags is an error.
                SetNodeText(NodeType.Edited, TreeItem_AuthSetting)
            Else
                ' With no flag raised, the parent returns to its plain label and regular font.
                SetNodeText(NodeType.Normal, TreeItem_AuthSetting)
            End If
        Catch ex As Exception
            '問題の場合、何もしない
        Finally

        End Try
    End Sub

    ''' <summary>
    ''' 認証関連項目がエラーかどうかを判断する
    ''' </summary>
    ''' <returns>True:認証関連に問題がある、False:問題がない</returns>
    ''' <remarks></remarks>
    Private Function IsAuthSettingError() As Boolean
        ' Starts at False, so the function result stays False unless one of the flags below is
        ' set.
        IsAuthSettingError = False
        ' TreeItem_AuthSetting is checked both as a child flag, raised by CheckAuthSettingUpdate,
        ' and as the node that UpdateAuthTree restyles.
        If myIsErrorNode(TreeItem_AuthSetting) _
          OrElse myIsErrorNode(TreeItem_AuthModeServer) _
          OrElse myIsErrorNode(TreeItem_TrackSetting) _
          OrElse myIsErrorNode(TreeItem_UserSetting) Then
            IsAuthSettingError = True
        End If
    End Function

    ''' <summary>
    ''' 認証関連項目が編集されたかどうかを判断する
    ''' </summary>
    ''' <returns>True:認証関連が編集された、False:編集されていない</returns>
    ''' <remarks></remarks>
    Private Function IsAuthSettingEdited() As Boolean
        ' Mirrors IsAuthSettingError over the same four nodes, but reads the edited flags instead.
        IsAuthSettingEdited = False
        If myIsEditedNode(TreeItem_AuthSetting) _
          OrElse myIsEditedNode(TreeItem_AuthModeServer) _
          OrElse myIsEditedNode(TreeItem_TrackSetting) _
          OrElse myIsEditedNode(TreeItem_UserSetting) Then
            IsAuthSettingEdited = True
        End If
    End Function

    ''' <summary>
    ''' 認証関連項目更新
    ''' </summary>
    ''' <param name="objAuthSetting"></param>
    ''' <remarks></remarks>
    Private Sub CheckAuthSettingUpdate(ByVal objAuthSetting As DataObjectV34.Device.UserAuth.CAuthSetting)
        ' Unlike its sibling checks, this routine only raises a flag and does not call
        ' SetNodeText. The TreeItem_AuthSetting node is restyled afterwards by UpdateAuthTree from
        ' the combined flags. An error raises only the error flag, never the edited one.
        If CAuthSetting.IsError(objAuthSetting) Then
            '認証設定エラー
            myIsErrorNode(TreeItem_AuthSetting) = True
        ElseIf CAuthSetting.IsEdited(objAuthSetting) Then
            'Deviceの認証設定とGUIのSetting値との違いを判断
            myIsEditedNode(TreeItem_AuthSetting) = True
        End If
    End Sub

    ''' <summary>
    ''' Track更新
    ''' </summary>
    ''' <param name="objTrackCollection"></param>
    ''' <remarks></remarks>
    Private Sub CheckTrackUpdate(ByVal objTrackCollection As DataObjectV34.Device.UserAuth.CTrackInfoCollection)
        ' The same three-way pattern repeats for the user, server, address-book, group,
        ' program-key, subject and content nodes: error, else edited, else normal.
        Dim intTrackNode As Integer = TreeItem_TrackSetting

        'デバイスからの取得した情報を元にエラーの場合
        If CTrack.IsError(objTrackCollection) Then
            ' 指定されたノードのテキストを更新する
            SetNodeText(NodeType.OnError, intTrackNode)
            ' The node text is set first; the flag is raised afterwards so the parent test in
            ' UpdateAuthTree can see it.
            myIsErrorNode(intTrackNode) = True

            'デバイスからの取得した情報を元に編集されたの場合
        ElseIf CTrack.IsEdited(objTrackCollection) Then
            ' 指定されたノードのテキストを更新する
            SetNodeText(NodeType.Edited, intTrackNode)
            ' Only the edited flag is raised here. The error flag is left as it was.
            myIsEditedNode(intTrackNode) = True

        Else
            ' 指定されたノードのテキストを更新する
            SetNodeText(NodeType.Normal, intTrackNode)

        End If
    End Sub

    ''' <summary>
    ''' User infomation更新
    ''' </summary>
    ''' <param name="objUserCollection"></param>
    ''' <remarks></remarks>
    Private Sub CheckUserUpdate(ByVal objUserCollection As DataObjectV34.Device.UserAuth.CUserInfoCollection)
        ' The user-information node follows the same order as the track node: an error hides any
        ' edit.
        Dim intUserNode As Integer = TreeItem_UserSetting 'UserInfomation

        'デバイスからの取得した情報を元にエラーの場合
        If CUser.IsError(objUserCollection) Then
            ' 指定されたノードのテキストを更新する
            SetNodeText(NodeType.OnError, intUserNode)
            ' This flag feeds the OrElse chains in IsAuthSettingError.
            myIsErrorNode(intUserNode) = True

            'デバイスからの取得した情報を元に編集されたの場合
        ElseIf CUser.IsEdited(objUserCollection) Then
            ' 指定されたノードのテキストを更新する
            SetNodeText(NodeType.Edited, intUserNode)
            ' This flag feeds the OrElse chains in IsAuthSettingEdited.
            myIsEditedNode(intUserNode) = True

        Else
            ' 指定されたノードのテキストを更新する
            SetNodeText(NodeType.Normal, intUserNode)

        End If
    End Sub

    ''' <summary>
    ''' 認証サーバー設定関連項目更新
    ''' </summary>
    ''' <param name="objServerSetting"></param>
    ''' <remarks></remarks>
    Private Sub CheckAuthServerSettingUpdate(ByVal objServerSetting As DataObjectV34.Device.UserAuth.Parameter.CServerSetting)
        ' The server-setting node is checked against the ServerSetting object under AuthMode, not
        ' against the AuthSetting object as a whole.
        Dim intServerNode As Integer = TreeItem_AuthModeServer ' サーバー設定

        ' The explicit "= True" comparison behaves the same as testing the Boolean directly.
        If CAuthServerSetting.IsError(objServerSetting) = True Then
            ' 指定されたノードのテキストを更新する
            SetNodeText(NodeType.OnError, intServerNode)
            ' An error flag raised here makes the parent auth node show the error style, even when
            ' other nodes are only edited.
            myIsErrorNode(intServerNode) = True

        ElseIf CAuthServerSetting.IsEdited(objServerSetting) Then
            'Deviceの認証サーバー設定とGUIのSetting値との違いを判断
            SetNodeText(NodeType.Edited, intServerNode)
            ' Edits are only looked for when IsError returned False.
            myIsEditedNode(intServerNode) = True

        Else
            ' No flag is changed when the section is normal, so a flag raised by an earlier call
            ' still stands.
            SetNodeText(NodeType.Normal, intServerNode)
        End If
    End Sub

    ''' <summary>
    ''' アドレス帳関連項目の実施確認を行い、ノードの文字を更新する
    ''' </summary>
    ''' <param name="objDevice"></param>
    ''' <remarks></remarks>
    Private Sub UpdateAddressTree(ByVal objDevice As DataObjectV34.CDevice)
        ' The flag declared here is never read or returned.
        Dim result As Boolean = False
        ' As in UpdateAuthTree, any exception cuts the sequence short and leaves
        ' TreeItem_AddressInfo unchanged.
        Try
            ' All six checks must finish before IsAddressSettingError and IsAddressSettingEdited
            ' read their flags.
            With objDevice
                'Deviceからパラメータを取得して、ツリーの状態を更新する
                'Abbr
                CheckAbbrUpdate(.DeviceData.Address.AbbrCollection)
                'GroupAbbr
                CheckGroupAbbrUpdate(.DeviceData.Address.GroupAbbrCollection)
                'ProgramKey
                CheckProgramKeyUpdate(.DeviceData.Address.ProgramKeyCollection)
                ' Subject
                CheckSubjectUpdate(.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.SubjectSettingList, .DeviceData.DeviceAdminSetting.PermanentSetting, .DeviceDataB02.DeviceAdminSetting.PermanentSetting)
                ' Content
                CheckContentUpdate(.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.ContentSettingList, .DeviceData.DeviceAdminSetting.PermanentSetting, .DeviceDataB02.DeviceAdminSetting.PermanentSetting)
                ' PrefixSuffix
                CheckPrefixSuffixUpdate(.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.PrefixSettingList, .DeviceData.DeviceAdminSetting.PermanentSetting.Scan.SuffixSettingList)

            End With

            '編集の場合のノードのテキスト更新
            If IsAddressSettingError() Then
                ' Unlike the auth tree, the parent here is its own node, TreeItem_AddressInfo, and
                ' is not one of the six child nodes it summarises.
                SetNodeText(NodeType.OnError, TreeItem_AddressInfo)
            ElseIf IsAddressSettingEdited() Then
                ' Reached only when no address child is in error.
                SetNodeText(NodeType.Edited, TreeItem_AddressInfo)
            Else
                ' Plain label and regular font, used when no address child flag is raised.
                SetNodeText(NodeType.Normal, TreeItem_AddressInfo)
            End If
        Catch ex As Exception
            '問題の場合、何もしない
        Finally

        End Try
    End Sub

    ''' <summary>
    ''' アドレス帳関連項目がエラーかどうかを判断する
    ''' </summary>
    ''' <returns>True:アドレス帳関連に問題がある、False:問題がない</returns>
    ''' <remarks></remarks>
    Private Function IsAddressSettingError() As Boolean
        ' Starts at False, so the result stays False unless one of the six flags below is set.
        IsAddressSettingError = False
        ' The subject check writes to TreeItem_TitleSetting and the content check to
        ' TreeItem_TextSetting. Prefix and suffix share TreeItem_PrefixSetting.
        If myIsErrorNode(TreeItem_AddressSetting) _
          OrElse myIsErrorNode(TreeItem_GroupSetting) _
          OrElse myIsErrorNode(TreeItem_ProgramKeySetting) _
          OrElse myIsErrorNode(TreeItem_TitleSetting) _
          OrElse myIsErrorNode(TreeItem_TextSetting) _
          OrElse myIsErrorNode(TreeItem_PrefixSetting) Then
            IsAddressSettingError = True
        End If
    End Function

    ''' <summary>
    ''' アドレス帳関連項目が編集されたかどうかを判断する
    ''' </summary>
    ''' <returns>True:アドレス帳関連が編集された、False:編集されていない</returns>
    ''' <remarks></remarks>
    Private Function IsAddressSettingEdited() As Boolean
        ' Same six nodes as IsAddressSettingError, but reads the edited flags instead.
        IsAddressSettingEdited = False
        If myIsEditedNode(TreeItem_AddressSetting) _
          OrElse myIsEditedNode(TreeItem_GroupSetting) _
          OrElse myIsEditedNode(TreeItem_ProgramKeySetting) _
          OrElse myIsEditedNode(TreeItem_TitleSetting) _
          OrElse myIsEditedNode(TreeItem_TextSetting) _
          OrElse myIsEditedNode(TreeItem_PrefixSetting) Then
            IsAddressSettingEdited = True
        End If
    End Function

    ''' <summary>
    ''' 編集フラグがエラーかどうかを判断する
    ''' </summary>
    ''' <returns>True:問題がある、False:問題がない</returns>
    ''' <remarks></remarks>
    Private Function IsAdminSettingError(ByVal enmEditFlag As DataObjectV34.Device.Common.CEnumDefine.EEditFlag) As Boolean
        ' Only an OnError flag makes the result True. Every other value leaves it False.
        Dim ret As Boolean = False

        Select Case enmEditFlag
            Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.OnError, _
            DataObjectV34.Device.Common.CEnumDefine.EEditFlag.OnError
                ret = True
        End Select

        Return ret
    End Function

    ''' <summary>
    ''' 編集フラグが編集状態かどうかを判断する
    ''' </summary>
    ''' <returns>True:編集された、False:編集されていない</returns>
    ''' <remarks></remarks>
    Private Function IsAdminSettingEdited(ByVal enmEditFlag As DataObjectV34.Device.Common.CEnumDefine.EEditFlag) As Boolean
        ' Registered and Modified count as edited. Every other value leaves the result False.
        Dim ret As Boolean = False

        Select Case enmEditFlag
            Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Registered, _
            DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Modified, _
            DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Modified
                ret = True
        End Select

        Return ret
    End Function

    ''' <summary>
    ''' アドレス帳関連項目更新（個別）
    ''' </summary>
    ''' <param name="objAbbrCollection"></param>
    ''' <remarks></remarks>
    Private Sub CheckAbbrUpdate(ByVal objAbbrCollection As DataObjectV34.Device.Address.CAbbrCollection)
        ' Checks the individual address-book entries held in AbbrCollection.
        Dim intAddBookNode As Integer = TreeItem_AddressSetting 'アドレス帳

        'デバイスからの取得した情報を元にエラーの場合
        If CAbbr.IsError(objAbbrCollection) Then
            ' 指定されたノードのテキストを更新する
            SetNodeText(NodeType.OnError, intAddBookNode)
            ' An error here marks both this node and TreeItem_AddressInfo as in error once
            ' UpdateAddressTree finishes.
            myIsErrorNode(intAddBookNode) = True

            'デバイスからの取得した情報を元に編集されたの場合
        ElseIf CAbbr.IsEdited(objAbbrCollection) Then
            ' 指定されたノードのテキストを更新する
            SetNodeText(NodeType.Edited, intAddBookNode)
            ' The edited flag is raised only when CAbbr.IsError returned False.
            myIsEditedNode(intAddBookNode) = True

        Else
            ' 指定されたノードのテキストを更新する
            SetNodeText(NodeType.Normal, intAddBookNode)

        End If
    End Sub

    ''' <summary>
    ''' アドレス帳関連項目更新（グループ）
    ''' </summary>
    ''' <param name="objGroupAbbrCollection"></param>
    ''' <remarks></remarks>
    Private Sub CheckGroupAbbrUpdate(ByVal objGroupAbbrCollection As DataObjectV34.Device.Address.CGroupAbbrCollection)
        ' Checks the group address entries held in GroupAbbrCollection.
        Dim intGroupNode As Integer = TreeItem_GroupSetting 'グループ

        'デバイスからの取得した情報を元にエラーの場合
        If CGroupAbbr.IsError(objGroupAbbrCollection) Then
            ' 指定されたノードのテキストを更新する
            SetNodeText(NodeType.OnError, intGroupNode)
            ' Raised after SetNodeText, so it shapes the later parent test and not this node's own
            ' text.
            myIsErrorNode(intGroupNode) = True

            'デバイスからの取得した情報を元に編集されたの場合
        ElseIf CGroupAbbr.IsEdited(objGroupAbbrCollection) Then
            ' 指定されたノードのテキストを更新する
            SetNodeText(NodeType.Edited, intGroupNode)
            ' An edited group makes the parent show the edited style, unless some other address
            ' node is in error.
            myIsEditedNode(intGroupNode) = True

        Else
            ' 指定されたノードのテキストを更新する
            SetNodeText(NodeType.Normal, intGroupNode)

        End If
    End Sub

    ''' <summary>
    ''' アドレス帳関連項目更新(プログラムキー)
    ''' </summary>
    ''' <param name="objProgramKeyCollection"></param>
    ''' <remarks></remarks>
    Private Sub CheckProgramKeyUpdate(ByVal objProgramKeyCollection As DataObjectV34.Device.Address.CProgramKeyCollection)
        ' Checks the entries held in ProgramKeyCollection.
        Dim intProgramKeyNode As Integer = TreeItem_ProgramKeySetting ' プログラムキー設定

        'デバイスからの取得した情報を元にエラーの場合
        If CProgramKey.IsError(objProgramKeyCollection) Then
            ' 指定されたノードのテキストを更新する
            SetNodeText(NodeType.OnError, intProgramKeyNode)
            ' Error takes priority over edited for the program-key node as well.
            myIsErrorNode(intProgramKeyNode) = True

            'デバイスからの取得した情報を元に編集されたの場合
        ElseIf CProgramKey.IsEdited(objProgramKeyCollection) Then
            ' 指定されたノードのテキストを更新する
            SetNodeText(NodeType.Edited, intProgramKeyNode)
            ' Only the edited flag is raised here.
            myIsEditedNode(intProgramKeyNode) = True

        Else
            ' 指定されたノードのテキストを更新する
            SetNodeText(NodeType.Normal, intProgramKeyNode)

        End If
    End Sub
    ''' <summary>
    ''' 件名更新
    ''' </summary>
    ''' <param name="objSubjectSettingList"></param>
    ''' <remarks></remarks>
    Private Sub CheckSubjectUpdate(ByVal objSubjectSettingList As DataObjectV34.Device.AdminSetting.Permanent.Parameter.CSubjectSettingCollection, ByVal objParmanentSetting As DataObjectV34.Device.AdminSetting.CDevicePermanentSetting, ByVal objOriginalParmanentSetting As DataObjectV34.Device.AdminSetting.CDevicePermanentSetting)
        ' The error test looks only at the subject list. The edited test compares the whole
        ' permanent setting from DeviceData against the one from DeviceDataB02.
        Dim intTitleNode As Integer = TreeItem_TitleSetting ' 件名設定

        'デバイスの情報からエラーの場合
        If CSubjectContent.IsSubjectError(objSubjectSettingList) Then
            ' 指定されたノードのテキストを更新する
            SetNodeText(NodeType.OnError, intTitleNode)
            ' Once the list is in error, the comparison below is skipped.
            myIsErrorNode(intTitleNode) = True

            'デバイスの情報と最初デバイスから取得した情報に比べて
        ElseIf CSubjectContent.IsSubjectEdited(objParmanentSetting, objOriginalParmanentSetting) Then
            ' 指定されたノードのテキストを更新する
            SetNodeText(NodeType.Edited, intTitleNode)
            ' This flag feeds IsAddressSettingEdited through TreeItem_TitleSetting.
            myIsEditedNode(intTitleNode) = True

        Else
            ' 指定されたノードのテキストを更新する
            SetNodeText(NodeType.Normal, intTitleNode)

        End If
    End Sub

    ''' <summary>
    ''' 本文更新
    ''' </summary>
    ''' <param name="objContentSettingList"></param>
    ''' <remarks></remarks>
    Private Sub CheckContentUpdate(ByVal objContentSettingList As DataObjectV34.Device.AdminSetting.Permanent.Parameter.CContentSettingCollection, ByVal objParmanentSetting As DataObjectV34.Device.AdminSetting.CDevicePermanentSetting, ByVal objOriginalParmanentSetting As DataObjectV34.Device.AdminSetting.CDevicePermanentSetting)

        ' Same shape as CheckSubjectUpdate, but uses the content list and writes to
        ' TreeItem_TextSetting.
        Dim intTextNode As Integer = TreeItem_TextSetting '　本文設定

        'デバイスの情報からエラーの場合
        If CSubjectContent.IsContentError(objContentSettingList) Then
            ' 指定されたノードのテキストを更新する
            SetNodeText(NodeType.OnError, intTextNode)
            ' An error in the content list skips the comparison below.
            myIsErrorNode(intTextNode) = True

            'デバイスの情報と最初デバイスから取得した情報に比べて
        ElseIf CSubjectContent.IsContentEdited(objParmanentSetting, objOriginalParmanentSetting) Then
            ' 指定されたノードのテキストを更新する
            SetNodeText(NodeType.Edited, intTextNode)
            ' Edited is decided by CSubjectContent.IsContentEdited from the two permanent
            ' settings, not from the content list itself.
            myIsEditedNode(intTextNode) = True

        Else
            ' 指定されたノードのテキストを更新する
            SetNodeText(NodeType.Normal, intTextNode)

        End If
    End Sub

    ''' <summary>
    ''' 先行入力更新
    ''' </summary>
    ''' <param name="objPrefixSettingCollection"></param>
    ''' <param name="objSuffixSettingCollection"></param>
    ''' <remarks></remarks>
    Private Sub CheckPrefixSuffixUpdate(ByVal objPrefixSettingCollection As DataObjectV34.Device.AdminSetting.Permanent.Parameter.CPrefixSettingCollection, ByVal objSuffixSettingCollection As DataObjectV34.Device.AdminSetting.Permanent.Parameter.CSuffixSettingCollection)
        ' Prefix and suffix share this one node. Tests run in order: prefix error, prefix edited,
        ' suffix error, suffix edited. The first true test decides. If the prefix is edited and
        ' the suffix is in error, the node shows edited and only the edited flag is raised.
        Dim intPrefixNode As Integer = TreeItem_PrefixSetting

        'デバイスから取得した情報を元にエラーの場合,以降の処理は行わない
        If CPrefixSuffix.IsPrefixError(objPrefixSettingCollection) = True Then
            ' 指定されたノードのテキストを更新する
            SetNodeText(NodeType.OnError, intPrefixNode)
            ' A prefix error ends the chain, so the suffix list is not examined.
            myIsErrorNode(intPrefixNode) = True

            ' デバイスから取得した情報を元に編集されたの場合,以降の処理は行わない
        ElseIf CPrefixSuffix.IsPrefixEdited(objPrefixSettingCollection) Then
            ' 指定されたノードのテキストを更新する
            SetNodeText(NodeType.Edited, intPrefixNode)
            ' A prefix edit also ends the chain before either suffix test.
            myIsEditedNode(intPrefixNode) = True

        ElseIf CPrefixSuffix.IsSuffixError(objSuffixSettingCollection) Then
            ' 指定されたノードのテキストを更新する
            SetNodeText(NodeType.OnError, intPrefixNode)
            ' Reached only when the prefix has neither an error nor an edit.
            myIsErrorNode(intPrefixNode) = True

        ElseIf CPrefixSuffix.IsSuffixEdited(objSuffixSettingCollection) Then
            ' 指定されたノードのテキストを更新する
            SetNodeText(NodeType.Edited, intPrefixNode)
            ' The last test before the node falls back to normal.
            myIsEditedNode(intPrefixNode) = True

        Else
            ' 指定されたノードのテキストを更新する
            SetNodeText(NodeType.Normal, intPrefixNode)

        End If
    End Sub

    ''' <summary>
    ''' 指定されたノードのテキストを更新する
    ''' </summary>
    ''' <param name="enmNodeType">ノードタイプ（通常、編集、エラー）</param>
    ''' <remarks></remarks>
    Private Sub SetNodeText(ByVal enmNodeType As NodeType, ByVal intFunctionItem As Integer)

        ' The label is rebuilt each time from FunctionStringArray, so an earlier suffix never
        ' accumulates on the node.
        Dim sb As New StringBuilder
        ' Nothing matches none of the three Select cases.
        Dim NewFont As Font = Nothing

        '機能ノードに存在する事を判定
        If FunctionNodeArray(intFunctionItem) IsNot Nothing Then

            'ノードに表示される文字列
            sb.Append(FunctionStringArray(intFunctionItem))

            '機能ノードの設定
            With FunctionNodeArray(intFunctionItem)

                ' Normal shows the bare label in a regular font. Edited adds the bracketed
                ' myEditedResource in bold. OnError adds the bracketed myErrorResource in bold
                ' italic.
                Select Case enmNodeType
                    Case NodeType.Normal
                        ' The new font copies the node's current font name and size; only the
                        ' style changes.
                        NewFont = New Font(.NodeFont.Name, .NodeFont.Size, FontStyle.Regular)

                    Case NodeType.Edited
                        ' Brackets are placed around the resource text, right after the label.
                        sb.Append("(") '編集時追加文字列“（”
                        sb.Append(myEditedResource) '編集時追加文字列
                        sb.Append(")") '編集時追加文字列“）”
                        '後ろに（編集済）文字列が引っ付いて自動的に改行されてしまうことを防ぐために空白を追加.
                        sb.Append(Space(Len(sb.ToString)))

                        ' Bold marks an edited node.
                        NewFont = New Font(.NodeFont.Name, .NodeFont.Size, FontStyle.Bold)
                    Case NodeType.OnError
                        ' Same bracket layout as the edited case, but with the error resource.
                        sb.Append("(") '問題がある時追加文字列“（”
                        sb.Append(myErrorResource) '問題がある時追加文字列
                        sb.Append(")") '問題がある時追加文字列“）”
                        '後ろに（問題がある）文字列が引っ付いて自動的に改行されてしまうことを防ぐために空白を追加.
                        sb.Append(Space(Len(sb.ToString)))

                        ' Bold and italic are combined with Or, because FontStyle is a flag
                        ' enumeration.
                        NewFont = New Font(.NodeFont.Name, .NodeFont.Size, FontStyle.Bold Or FontStyle.Italic)
                End Select

                '機能ノードのフォントの変更
                If .NodeFont IsNot Nothing Then
                    '機能ノードのフォントの変更
                    .NodeFont = NewFont
                End If

                '機能ノードのテキスト更新
                .Text = sb.ToString

            End With
        End If
    End Sub

#Region "送信グループ別呼出しファンクション群(Send/Save As)"
    '-------------------------------------------------------------------------------
    'ファンクション名      　IsEnableSendMode
    '機能　       　        : 指定された送信先が有効かどうかを判定する
    'Retrun				    : TrueならＯＫ
    'Arguments				: strSendGroup      :入力された送信グループ
    '                          strSendMode       :入力された送信モード
    '                          objDeviceInfo     :Deviceのデータオブジェクト
    '                          objProgramKey     :プログラムキー
    '備考                    : NEW
    '-------------------------------------------------------------------------------
    Public Function IsEnableSendMode(ByVal strSendGroup As String, ByVal strSendMode As String, ByVal objDeviceInfo As DataObjectV34.CDevice, Optional ByVal objProgramKey As DataObjectV34.Device.Address.CProgramKey = Nothing) As Boolean

        '指定した送信グループ
        Select Case strSendGroup
            'DoNotCareの場合、有効
            Case "DoNotCare"
                ' DoNotCare accepts any mode without looking at the device.
                Return True
        End Select


        'どんな場合でも有効な選択項目
        Select Case strSendMode
            ' Mode names are matched case-sensitively against these literals.
            Case "Email"
                'Mail
                Return IsSupportEmail(objDeviceInfo)
            ' FTP is refused for the Fax group.
            Case "Ftp"
                'FTP
                Return IsSupportFtp(objDeviceInfo, strSendGroup)
            ' SMB is refused for the Fax group, the same way as FTP.
            Case "Smb"
                'SMB
                Return IsSupportSmb(objDeviceInfo, strSendGroup)
            ' The send group is passed on, and the fax test accepts only an empty group.
            Case "Fax"
                'Fax
                Return IsSupportFax(objDeviceInfo, strSendGroup)
            Case "Box"
                'Box
                Return IsSupportBox(objDeviceInfo)
            Case "Ifax"
                'Ifax
                Return IsSupportIfax(objDeviceInfo)
            Case "SipFax"
                'SipFax
                Return IsSupportSipFax(objDeviceInfo)
            Case "IPAddressFax"
                'FaxＩＰアドレス
                Return IsSupportIPAddressFax(objDeviceInfo)
            Case "BoxFiery"
                'BoxFiery
                Return IsSupportBoxFiery(objDeviceInfo)
            Case "BoxBody"
                'BoxBody
                Return IsSupportBoxBody(objDeviceInfo)
            ' None is accepted without checking the device.
            Case "None"
                '無効
                Return True
            ' This case and the next pass the optional program key on to IsSupportAbbr and
            ' IsSupportGroup.
            Case "Abbr"
                '宛先帳（個別）
                Return IsSupportAbbr(objProgramKey, objDeviceInfo)
            Case "GroupAbbr"
                '宛先帳(グループ)
                Return IsSupportGroup(objProgramKey, objDeviceInfo)
            ' A mode that matches no case leaves the Select. The function then ends without a
            ' Return and yields the Boolean default, False.
            Case "WebDav"
                'WebDAV
                Return IsSupportWebDAV(objDeviceInfo)

        End Select

    End Function

    ''' <summary>
    ''' 送信グループが有効かどうか判断する
    ''' </summary>
    ''' <param name="objDeviceInfo"></param>
    ''' <returns>True:有効、False:無効</returns>
    ''' <remarks></remarks>
    Public Function IsEnableSendGroup(ByVal objDeviceInfo As DataObjectV34.CDevice, ByVal strSendGroup As String) As Boolean
        ' Any group other than Scan or Fax falls through and yields the default False.
        Select Case strSendGroup
            Case "Scan"
                ' Read directly from the device, with no Try, so a missing object in the chain
                ' lets the exception reach the caller.
                Return objDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportScan
            Case "Fax"
                Return objDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportFax
        End Select
    End Function

    ''' <summary>
    ''' The With block only walks the property chain. Reaching it returns True; an exception on the
    ''' way returns False.
    ''' </summary>
    Public Function IsSupportEmail(ByVal objDeviceInfo As DataObjectV34.CDevice) As Boolean
        Try
            With objDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction
                Return True
            End With
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Returns False for the Fax group. Any other group gets the device's scan support flag.
    ''' </summary>
    Public Function IsSupportFtp(ByVal objDeviceInfo As DataObjectV34.CDevice, ByVal strSendGroup As String) As Boolean
        Try
            If strSendGroup = "Fax" Then
                Return False
            Else
                With objDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction
                    Return .IsSupportScan
                End With
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' And evaluates both sides, so the WebDav setting is read even when scanning is unsupported.
    ''' An exception from either side makes the result False.
    ''' </summary>
    Public Function IsSupportWebDAV(ByVal objDeviceInfo As DataObjectV34.CDevice) As Boolean
        Try
            With objDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction
                Return .IsSupportScan And objDeviceInfo.DeviceData.DeviceAdminSetting.NetworkSetting.WebDav.IsEnable
            End With
        Catch ex As Exception
            Return False
        End Try
    End Function


    ''' <summary>
    ''' Same rule as IsSupportFtp: False for the Fax group, otherwise the scan support flag.
    ''' </summary>
    Public Function IsSupportSmb(ByVal objDeviceInfo As DataObjectV34.CDevice, ByVal strSendGroup As String) As Boolean
        Try
            If strSendGroup = "Fax" Then
                Return False
            Else
                With objDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction
                    Return .IsSupportScan
                End With
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Only an empty send group reaches the fax support flag. Any other group, including Fax,
    ''' yields False.
    ''' </summary>
    Public Function IsSupportFax(ByVal objDeviceInfo As DataObjectV34.CDevice, ByVal strSendGroup As String) As Boolean
        Try
            If strSendGroup = "" Then
                With objDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction
                    Return .IsSupportFax
                End With
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function


    ''' <summary>
    ''' Same group rule as IsSupportFax, but reads IsSupportFax2nd.
    ''' </summary>
    Public Function IsSupportFax2nd(ByVal objDeviceInfo As DataObjectV34.CDevice, ByVal strSendGroup As String) As Boolean
        Try
            If strSendGroup = "" Then
                With objDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction
                    Return .IsSupportFax2nd
                End With
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Function IsSupportBox(ByVal objDeviceInfo As DataObjectV34.CDevice) As Boolean
        Try
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Function IsSupportBoxBody(ByVal objDeviceInfo As DataObjectV34.CDevice) As Boolean
        Try
            Return False
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Function IsSupportBoxFiery(ByVal objDeviceInfo As DataObjectV34.CDevice) As Boolean
        Try
            Return False
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Returns the device's Ifax flag, or False if the chain cannot be read.
    ''' </summary>
    Public Function IsSupportIfax(ByVal objDeviceInfo As DataObjectV34.CDevice) As Boolean
        Try
            With objDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction
                Return .IsSupportIfax
            End With
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' True only when fax is supported, a SIP adapter is supported, and the network-fax TypeInfo is
    ''' exactly "SipFax". A failure at any step gives False.
    ''' </summary>
    Public Function IsSupportSipFax(ByVal objDeviceInfo As DataObjectV34.CDevice) As Boolean

        Try
            With objDeviceInfo.DeviceData.DeviceAdminSetting
                '機種がSipFaxをサポートするかどうか
                If .DeviceDetailInfo.SupportFunction.IsSupportFax Then
                    ' Checked only after fax support is confirmed.
                    If .DeviceDetailInfo.SupportFunction.IsSupportSipAdapter Then
                        '前にSripFaxが登録されたかを判定する
                        If .PermanentSetting.NetworkFaxPermanentInf.NetworkFaxSetting.TypeInfo = "SipFax" Then
                            ' Comes only after both support flags passed and the stored type
                            ' matched.
                            Return True
                        Else
                            'SipFaxが登録されていない時、SipFaxが使えない.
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
