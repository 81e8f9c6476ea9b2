' Tracks whether the authentication and address nodes of a settings tree are normal, edited or in
' error, and reports which send modes and send groups a device supports. UpdateAuthTree and
' UpdateAddressTree run a fixed set of checks on CDevice data. Each check asks a helper type for
' IsError and then IsEdited, relabels its own node through SetNodeText, and raises a flag in
' myIsErrorNode or myIsEditedNode. The Update method then combines those flags into the root
' node's label, and an error outranks an edit. SetNodeText rebuilds a node's text and font from
' FunctionStringArray and the edited or error resource string. The IsEnable and IsSupport
' functions read the device's support flags and network settings, and most of them turn any
' exception into False.
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device
Imports System.Text


Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.Utility
Imports DRADEVIO.bt.psa.v4
Imports DRADEVIO.bt.psa.v4.DataObjectV40

Namespace GUI


    Partial Public Class CParameterInfo

#Region "Constance "


#End Region


#Region "Parameters"

#End Region

#Region " Check Errors "

        ''' <summary>
        ''' Searches FunctionValueArray in order and returns the position of the first entry equal
        ''' to the given node type, or -1 when none matches. For an empty array UBound gives -1, so
        ''' the loop never runs and -1 comes back. The checks below do not use this search; they
        ''' index the node arrays directly by the enum's numeric value.
        ''' </summary>
        Private Function NodeToIndex(ByVal enmFunctionTreeNodeType As CiOpPh10PluginTypes.FunctionTreeNodeType) As Integer
            ' -1 means not found, so callers must test for it before using the result as an array
            ' index.
            Dim ret As Integer = -1
            For i As Integer = 0 To UBound(Me.FunctionValueArray)
                If (Me.FunctionValueArray(i) = enmFunctionTreeNodeType) Then
                    ret = i
                    ' Leaving the loop here keeps the first match when the same node type appears
                    ' more than once.
                    Exit For
                End If
            Next i
            Return ret
        End Function

#Region "Authentication Check"

        ''' <summary>
        ''' Check whether the Authentication information is updated
        ''' </summary>
        ''' <param name="objDevice">The target device</param>
        ''' <remarks>Refactored : 2010/03/01</remarks>
        Private Sub UpdateAuthTree(ByVal objDevice As CDevice)
            ' Any exception from the checks or from SetNodeText is swallowed. A failure part-way
            ' leaves earlier child nodes relabelled and the root label unchanged.
            Try
                With objDevice
                    ' The four checks must run before the root is labelled, because
                    ' IsAuthSettingError and IsAuthSettingEdited read the flags they raise.
                    ' CheckAuthSettingUpdate only sets flags, so the root's text comes solely from
                    ' the block below.
                    CheckAuthSettingUpdate(.DeviceData.Authentication.AuthSetting)
                    CheckTrackUpdate(.DeviceData.Authentication.TrackCollection)
                    CheckUserUpdate(.DeviceData.Authentication.UserCollection)
                    CheckAuthServerSettingUpdate(.DeviceData.Authentication.AuthSetting.AuthMode.ServerSetting)
                End With
                ' Error outranks edit: if the account node is in error and the user node is only
                ' edited, the root shows the error form. This file only ever sets the flags to
                ' True, so a flag raised earlier still counts here.
                If Me.IsAuthSettingError Then
                    Call SetNodeText(NodeType.OnError, CiOpPh10PluginTypes.FunctionTreeNodeType.AuthRootType)
                ElseIf Me.IsAuthSettingEdited Then
                    Call SetNodeText(NodeType.Edited, CiOpPh10PluginTypes.FunctionTreeNodeType.AuthRootType)
                Else
                    Call SetNodeText(NodeType.Normal, CiOpPh10PluginTypes.FunctionTreeNodeType.AuthRootType)
                End If
            Catch ex As Exception
            Finally

            End Try
        End Sub

        ''' <summary>
        ''' Check whether the Authentication information is error
        ''' </summary>
        ''' <remarks>Refactored : 2010/03/01</remarks>
        Private Function IsAuthSettingError() As Boolean
            ' True when any of the four auth nodes, the root included, has its error flag raised;
            ' OrElse stops at the first raised flag.
            If Me.myIsErrorNode(CiOpPh10PluginTypes.FunctionTreeNodeType.AuthRootType) _
                OrElse Me.myIsErrorNode(CiOpPh10PluginTypes.FunctionTreeNodeType.AuthModeServerType) _
                OrElse Me.myIsErrorNode(CiOpPh10PluginTypes.FunctionTreeNodeType.AuthAccountType) _
                OrElse Me.myIsErrorNode(CiOpPh10PluginTypes.FunctionTreeNodeType.AuthUserType) Then
                Return True
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' Check whether the Authentication information is edited
        ''' </summary>
        ''' <remarks>Refactored : 2010/03/01</remarks>
        Private Function IsAuthSettingEdited() As Boolean
            ' Reads the same four nodes as the error test, using the edited flags instead.
            If Me.myIsEditedNode(CiOpPh10PluginTypes.FunctionTreeNodeType.AuthRootType) _
                OrElse Me.myIsEditedNode(CiOpPh10PluginTypes.FunctionTreeNodeType.AuthModeServerType) _
                OrElse Me.myIsEditedNode(CiOpPh10PluginTypes.FunctionTreeNodeType.AuthAccountType) _
                OrElse Me.myIsEditedNode(CiOpPh10PluginTypes.FunctionTreeNodeType.AuthUserType) Then
                Return True
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' Check Auth_AuthSetting Node is edited or not
        ''' </summary>
        ''' <param name="objAuthSetting">The auth setting information</param>
        ''' <remarks>Refactored : 2010/01/22</remarks>
        Private Sub CheckAuthSettingUpdate(ByVal objAuthSetting As Device.UserAuth.CAuthSetting)
            ' Error is tested first, so a setting that is both in error and edited raises only the
            ' error flag. A clean setting clears neither flag, and no node text is set here
            ' because UpdateAuthTree labels the root afterwards.
            If CAuthSetting.IsError(objAuthSetting) Then
                Me.myIsErrorNode(CiOpPh10PluginTypes.FunctionTreeNodeType.AuthRootType) = True
            ElseIf CAuthSetting.IsEdited(objAuthSetting) Then
                Me.myIsEditedNode(CiOpPh10PluginTypes.FunctionTreeNodeType.AuthRootType) = True
            End If
        End Sub

        ''' <summary>
        ''' Check Auth_Track Node is edited or not 
        ''' </summary>
        ''' <param name="objTrackCollection">The auth track information</param>
        ''' <remarks>Refactored : 2010/01/22</remarks>
        Private Sub CheckTrackUpdate(ByVal objTrackCollection As Device.UserAuth.CTrackInfoCollection)
            ' The track collection is reported on the account node. The enum value is held as an
            ' Integer and used directly as the index into the node, text and flag arrays.
            Dim intIndex As Integer = CiOpPh10PluginTypes.FunctionTreeNodeType.AuthAccountType
            ' Every per-node check below follows this pattern: error wins over edit, the node is
            ' relabelled at once and its matching flag is raised. The clean branch only relabels
            ' the node as normal and leaves both flags as they were.
            If CTrack.IsError(objTrackCollection) Then
                Me.SetNodeText(NodeType.OnError, intIndex)
                Me.myIsErrorNode(intIndex) = True
            ElseIf CTrack.IsEdited(objTrackCollection) Then
                Me.SetNodeText(NodeType.Edited, intIndex)
                Me.myIsEditedNode(intIndex) = True
            Else
                Me.SetNodeText(NodeType.Normal, intIndex)
            End If
        End Sub

        ''' <summary>
        ''' Check Auth_User Node is edited or not
        ''' </summary>
        ''' <param name="objUserCollection">The auth user information</param>
        ''' <remarks>Refactored : 2010/01/22</remarks>
        Private Sub CheckUserUpdate(ByVal objUserCollection As Device.UserAuth.CUserInfoCollection)
            ' The user collection maps to the AuthUserType node and is checked error first, then
            ' edit, as the track check is.
            Dim intIndex As Integer = CiOpPh10PluginTypes.FunctionTreeNodeType.AuthUserType
            If CUser.IsError(objUserCollection) Then
                Me.SetNodeText(NodeType.OnError, intIndex)
                Me.myIsErrorNode(intIndex) = True
            ElseIf CUser.IsEdited(objUserCollection) Then
                Me.SetNodeText(NodeType.Edited, intIndex)
                Me.myIsEditedNode(intIndex) = True
            Else
                Me.SetNodeText(NodeType.Normal, intIndex)
            End If
        End Sub

        ''' <summary>
        ''' Check CheckAuthServerSettingUpdate Node is edit or not
        ''' </summary>
        ''' <param name="objServerSetting">The auth server setting information</param>
        ''' <remarks>Refactored : 2010/02/26</remarks>
        Private Sub CheckAuthServerSettingUpdate(ByVal objServerSetting As Device.UserAuth.Parameter.CServerSetting)
            ' Server settings come from AuthSetting.AuthMode.ServerSetting and are reported on the
            ' AuthModeServerType node.
            Dim intIndex As Integer = CiOpPh10PluginTypes.FunctionTreeNodeType.AuthModeServerType
            If CAuthServerSetting.IsError(objServerSetting) Then
                Me.SetNodeText(NodeType.OnError, intIndex)
                Me.myIsErrorNode(intIndex) = True
            ElseIf CAuthServerSetting.IsEdited(objServerSetting) Then
                Me.SetNodeText(NodeType.Edited, intIndex)
                Me.myIsEditedNode(intIndex) = True
            Else
                Me.SetNodeText(NodeType.Normal, intIndex)
            End If
        End Sub

#End Region

#Region "Address Setting Check"

        ''' <summary>
        ''' Check whether the Address Setting information is updated
        ''' </summary>
        ''' <param name="objDevice">The target device</param>
        ''' <remarks>Refactored : 2010/03/01</remarks>
        Private Sub UpdateAddressTree(ByVal objDevice As CDevice)
            ' As in UpdateAuthTree, an exception in any check is swallowed and the address root
            ' label stays as it was.
            Try
                With objDevice
                    ' Abbr, group abbr and program key data come from DeviceData.Address. The
                    ' subject, content, prefix and suffix lists come from the Scan part of the
                    ' permanent admin setting.
                    CheckAbbrUpdate(.DeviceData.Address.AbbrCollection)
                    CheckGroupAbbrUpdate(.DeviceData.Address.GroupAbbrCollection)
                    CheckProgramKeyUpdate(.DeviceData.Address.ProgramKeyCollection)
                    ' Subject and content edits are judged by comparing DeviceData's permanent
                    ' setting with DeviceDataB02's, which is passed as the parameter named as the
                    ' original setting. Their errors are judged from the lists alone.
                    CheckSubjectUpdate(.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.SubjectSettingList, .DeviceData.DeviceAdminSetting.PermanentSetting, .DeviceDataB02.DeviceAdminSetting.PermanentSetting)
                    CheckContentUpdate(.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.ContentSettingList, .DeviceData.DeviceAdminSetting.PermanentSetting, .DeviceDataB02.DeviceAdminSetting.PermanentSetting)
                    CheckPrefixSuffixUpdate(.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.PrefixSettingList, .DeviceData.DeviceAdminSetting.PermanentSetting.Scan.SuffixSettingList)
                End With
                ' The root's state is decided only after all six checks have raised their flags,
                ' and error again outranks edit.
                If Me.IsAddressSettingError Then
                    Call SetNodeText(NodeType.OnError, CiOpPh10PluginTypes.FunctionTreeNodeType.AddressRootType)
                ElseIf Me.IsAddressSettingEdited Then
                    Call SetNodeText(NodeType.Edited, CiOpPh10PluginTypes.FunctionTreeNodeType.AddressRootType)
                Else
                    Call SetNodeText(NodeType.Normal, CiOpPh10PluginTypes.FunctionTreeNodeType.AddressRootType)
                End If
            Catch ex As Exception
            Finally
            End Try
        End Sub

        ''' <summary>
        ''' Check whether the Address Setting information is error
        ''' </summary>
        ''' <remarks>Refactored : 2010/03/01</remarks>
        Private Function IsAddressSettingError() As Boolean
            ' Unlike the auth version, this test leaves out the address root's own flag and reads
            ' only the six child nodes.
            If Me.myIsErrorNode(CiOpPh10PluginTypes.FunctionTreeNodeType.AddressSpeedDialType) _
                OrElse Me.myIsErrorNode(CiOpPh10PluginTypes.FunctionTreeNodeType.AddressGroupType) _
                OrElse Me.myIsErrorNode(CiOpPh10PluginTypes.FunctionTreeNodeType.AddressProgramType) _
                OrElse Me.myIsErrorNode(CiOpPh10PluginTypes.FunctionTreeNodeType.AddressTitleType) _
                OrElse Me.myIsErrorNode(CiOpPh10PluginTypes.FunctionTreeNodeType.AddressTextType) _
                OrElse Me.myIsErrorNode(CiOpPh10PluginTypes.FunctionTreeNodeType.AddressPrefixSuffixType) Then

                Return True
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' Check whether the Address Setting information is edited
        ''' </summary>
        ''' <remarks>Refactored : 2010/03/01</remarks>
        Private Function IsAddressSettingEdited() As Boolean
            ' Reads the same six child nodes as IsAddressSettingError, using the edited flags.
            If Me.myIsEditedNode(CiOpPh10PluginTypes.FunctionTreeNodeType.AddressSpeedDialType) _
                OrElse Me.myIsEditedNode(CiOpPh10PluginTypes.FunctionTreeNodeType.AddressGroupType) _
                OrElse Me.myIsEditedNode(CiOpPh10PluginTypes.FunctionTreeNodeType.AddressProgramType) _
                OrElse Me.myIsEditedNode(CiOpPh10PluginTypes.FunctionTreeNodeType.AddressTitleType) _
                OrElse Me.myIsEditedNode(CiOpPh10PluginTypes.FunctionTreeNodeType.AddressTextType) _
                OrElse Me.myIsEditedNode(CiOpPh10PluginTypes.FunctionTreeNodeType.AddressPrefixSuffixType) Then

                Return True
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' Check the error whether the AdminSetting is error
        ''' </summary>
        Private Function IsAdminSettingError(ByVal enmEditFlag As Device.Common.CEnumDefine.EEditFlag) As Boolean
            ' OnError and OnErrorDuplicate count as errors. Every other flag, including Appended,
            ' Modified and Deleted, does not.
            Select Case enmEditFlag
                Case Device.Common.CEnumDefine.EEditFlag.OnError, Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
                    Return False
            End Select
        End Function


        ''' <summary>
        ''' Check whether the AdminSetting is edited
        ''' </summary>
        Private Function IsAdminSettingEdited(ByVal enmEditFlag As Device.Common.CEnumDefine.EEditFlag) As Boolean
            ' Appended, Modified and Deleted count as edits. The two error flags do not, so no single
            ' flag is both edited and in error.
            Select Case enmEditFlag
                Case Device.Common.CEnumDefine.EEditFlag.Appended, Device.Common.CEnumDefine.EEditFlag.Modified, Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' Check Address_Abbr Node is edit or not
        ''' </summary>
        ''' <param name="objAbbrCollection">The device abbr information</param>
        ''' <remarks>Refactored : 2010/01/22</remarks>
        Private Sub CheckAbbrUpdate(ByVal objAbbrCollection As Device.Address.CAbbrCollection)
            ' Abbr entries are reported on the AddressSpeedDialType node.
            Dim intIndex As Integer = CiOpPh10PluginTypes.FunctionTreeNodeType.AddressSpeedDialType
            If CAbbr.IsError(objAbbrCollection) Then
                Me.SetNodeText(NodeType.OnError, intIndex)
                Me.myIsErrorNode(intIndex) = True
            ElseIf CAbbr.IsEdited(objAbbrCollection) Then
                Me.SetNodeText(NodeType.Edited, intIndex)
                Me.myIsEditedNode(intIndex) = True
            Else
                Call Me.SetNodeText(NodeType.Normal, intIndex)
            End If
        End Sub

        ''' <summary>
        ''' Check Address_GroupAbbr Node is edit or not
        ''' </summary>
        ''' <param name="objGroupAbbrCollection">The device grooup abbr information</param>
        ''' <remarks>Refactored : 2010/02/17</remarks>
        Private Sub CheckGroupAbbrUpdate(ByVal objGroupAbbrCollection As Device.Address.CGroupAbbrCollection)
            ' Group abbr entries are reported on the AddressGroupType node.
            Dim intIndex As Integer = CiOpPh10PluginTypes.FunctionTreeNodeType.AddressGroupType
            If CGroupAbbr.IsError(objGroupAbbrCollection) Then
                Me.SetNodeText(NodeType.OnError, intIndex)
                Me.myIsErrorNode(intIndex) = True
            ElseIf CGroupAbbr.IsEdited(objGroupAbbrCollection) Then
                Me.SetNodeText(NodeType.Edited, intIndex)
                Me.myIsEditedNode(intIndex) = True
            Else
                Me.SetNodeText(NodeType.Normal, intIndex)
            End If
        End Sub

        ''' <summary>
        ''' Check Program_Key Node is edit or not
        ''' </summary>
        ''' <param name="objProgramKeyCollection">The device program key information</param>
        ''' <remarks>Refactored : 2010/03/01</remarks>
        Private Sub CheckProgramKeyUpdate(ByVal objProgramKeyCollection As Device.Address.CProgramKeyCollection)
            ' Program keys are reported on the AddressProgramType node.
            Dim intIndex As Integer = CiOpPh10PluginTypes.FunctionTreeNodeType.AddressProgramType

            If CProgramKey.IsError(objProgramKeyCollection) Then
                Me.SetNodeText(NodeType.OnError, intIndex)
                Me.myIsErrorNode(intIndex) = True
            ElseIf CProgramKey.IsEdited(objProgramKeyCollection) Then
                Me.SetNodeText(NodeType.Edited, intIndex)
                Me.myIsEditedNode(intIndex) = True
            Else
                Me.SetNodeText(NodeType.Normal, intIndex)
            End If

        End Sub

        ''' <summary>
        ''' Check Address_Subject Node is edit or not
        ''' </summary>
        ''' <param name="objSubjectSettingList">The device subject setting list</param>
        ''' <param name="objParmanentSetting">The device perm setting</param>
        ''' <remarks>Refactored : 2010/03/01</remarks>
        Private Sub CheckSubjectUpdate(ByVal objSubjectSettingList As CSubjectSettingCollection _
                                            , ByVal objParmanentSetting As Device.AdminSetting.CDevicePermanentSetting _
                                            , ByVal objOriginalParmanentSetting As Device.AdminSetting.CDevicePermanentSetting)
            ' Subjects are reported on the AddressTitleType node. The error test receives only the
            ' subject list, while the edit test receives the two permanent settings and not the
            ' list.
            Dim intIndex As Integer = CiOpPh10PluginTypes.FunctionTreeNodeType.AddressTitleType
            If CSubjectContent.IsSubjectError(objSubjectSettingList) Then
                Me.SetNodeText(NodeType.OnError, intIndex)
                Me.myIsErrorNode(intIndex) = True

            ElseIf CSubjectContent.IsSubjectEdited(objParmanentSetting, objOriginalParmanentSetting) Then
                Me.SetNodeText(NodeType.Edited, intIndex)
                Me.myIsEditedNode(intIndex) = True
            Else
                Me.SetNodeText(NodeType.Normal, intIndex)
            End If
        End Sub

        ''' <summary>
        ''' Check Address_Content Node is edit or not
        ''' </summary>
        ''' <param name="objContentSettingList">The device content setting list</param>
        ''' 2010/03/01
        Private Sub CheckContentUpdate(ByVal objContentSettingList As CContentSettingCollection _
                                         , ByVal objParmanentSetting As Device.AdminSetting.CDevicePermanentSetting _
                                         , ByVal objOriginalParmanentSetting As Device.AdminSetting.CDevicePermanentSetting)
            ' Contents are reported on the AddressTextType node. As with subjects, the error test
            ' reads the list and the edit test compares the current and original permanent
            ' settings.
            Dim intIndex As Integer = CiOpPh10PluginTypes.FunctionTreeNodeType.AddressTextType


            If CSubjectContent.IsContentError(objContentSettingList) Then
                Call Me.SetNodeText(NodeType.OnError, intIndex)
                Me.myIsErrorNode(intIndex) = True
            ElseIf CSubjectContent.IsContentEdited(objParmanentSetting, objOriginalParmanentSetting) Then
                Me.SetNodeText(NodeType.Edited, intIndex)
                Me.myIsEditedNode(intIndex) = True
            Else
                Me.SetNodeText(NodeType.Normal, intIndex)
            End If
        End Sub

        ''' <summary>
        ''' Check Address_Prefix/Suffix Node is edit or not
        ''' </summary>
        ''' <param name="objPrefixSettingCollection">The device prefix setting list</param>
        ''' <param name="objSuffixSettingCollection">The device suffix setting list</param>
        ''' 2010/03/01
        Private Sub CheckPrefixSuffixUpdate(ByVal objPrefixSettingCollection As CPrefixSettingCollection, ByVal objSuffixSettingCollection As CSuffixSettingCollection)
            ' Both lists feed the single AddressPrefixSuffixType node. For example, if the prefix
            ' list is only edited and the suffix list is in error, the suffix error branch is
            ' reached before either edit branch, so the node gets the error label.
            Dim intIndex As Integer = CiOpPh10PluginTypes.FunctionTreeNodeType.AddressPrefixSuffixType


            ' An error in either list wins over any edit; otherwise a prefix edit, then a suffix
            ' edit, marks the node. Only one flag is set per call.
            If CPrefixSuffix.IsPrefixError(objPrefixSettingCollection) Then
                Me.SetNodeText(NodeType.OnError, intIndex)
                Me.myIsErrorNode(intIndex) = True
            ElseIf CPrefixSuffix.IsSuffixError(objSuffixSettingCollection) Then
                Me.SetNodeText(NodeType.OnError, intIndex)
                Me.myIsErrorNode(intIndex) = True
            ElseIf CPrefixSuffix.IsPrefixEdited(objPrefixSettingCollection) Then
                Me.SetNodeText(NodeType.Edited, intIndex)
                Me.myIsEditedNode(intIndex) = True
            ElseIf CPrefixSuffix.IsSuffixEdited(objSuffixSettingCollection) Then
                Me.SetNodeText(NodeType.Edited, intIndex)
                Me.myIsEditedNode(intIndex) = True
            Else
                Me.SetNodeText(NodeType.Normal, intIndex)
            End If
        End Sub
#End Region

#End Region

#Region " SendMode Function "

        ''' <summary>
        ''' Set node text by device info
        ''' </summary>
        ''' <param name="enmNodeType">The NodeType</param>
        ''' <param name="intFunctionItem">The Function item</param>
        ''' <remarks>Refactored 2010/02/03</remarks>
        Private Sub SetNodeText(ByVal enmNodeType As NodeType, ByVal intFunctionItem As Integer)
            ' The label is rebuilt from the base text in FunctionStringArray on every call, so
            ' repeated calls never stack one suffix on another.
            Dim strText As New System.Text.StringBuilder
            Dim objFont As System.Drawing.Font = Nothing

            'Check whether need to set item text
            If Me.FunctionNodeArray(intFunctionItem) Is Nothing Then
                ' A Nothing entry in FunctionNodeArray makes the call a no-op, so checks can run
                ' for node types that have no tree node.
                Return
            End If

            strText.Append(Me.FunctionStringArray(intFunctionItem))

            With Me.FunctionNodeArray(intFunctionItem)
                Select Case enmNodeType
                    Case NodeType.Normal
                        ' The normal state keeps the bare base text and the node's current font
                        ' face and size, in regular style.
                        objFont = New System.Drawing.Font(.NodeFont.Name, .NodeFont.Size, System.Drawing.FontStyle.Regular)

                    Case NodeType.Edited
                        strText.Append("(")
                        strText.Append(Me.myEditedResource)
                        strText.Append(")")
                        ' Appends as many spaces as the text already holds, doubling its length.
                        ' For example, base "User" with resource "Edited" becomes "User(Edited)",
                        ' which is 12 characters, and then 12 spaces are added for 24 in all.
                        strText.Append(Space(Len(strText.ToString)))
                        ' Edited nodes are bold and error nodes are bold italic, so the two states
                        ' differ in font style as well as in their bracketed resource text.
                        objFont = New System.Drawing.Font(.NodeFont.Name, .NodeFont.Size, System.Drawing.FontStyle.Bold)

                    Case NodeType.OnError
                        strText.Append("(")
                        strText.Append(Me.myErrorResource)
                        strText.Append(")")
                        ' The error text is padded by the same doubling rule as the edited case.
                        strText.Append(Space(Len(strText.ToString)))
                        objFont = New System.Drawing.Font(.NodeFont.Name, .NodeFont.Size, System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic)

                End Select

                ' The new font is assigned only when the node already has a font of its own, but
                ' the text is replaced in every case.
                If .NodeFont IsNot Nothing Then
                    .NodeFont = objFont
                End If
                .Text = strText.ToString
            End With
        End Sub
#End Region

#Region " IsEnableSendMode, IsEnableSendGroup, IsSupportXXX "

        ''' <summary>
        ''' get the sendmode edit enable state
        ''' </summary>
        Public Function IsEnableSendMode(ByVal strSendGroup As String _
                                       , ByVal strSendMode As String _
                                       , ByVal objDeviceInfo As CDevice, Optional ByVal objProgramKey As DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.CProgramKey = Nothing) As Boolean

            ' A "DoNotCare" group enables every send mode, even one not listed below, before
            ' strSendMode is examined.
            Select Case strSendGroup
                Case "DoNotCare"
                    Return True
            End Select

            ' An unrecognised mode name falls to Case Else and is disabled. For example, group
            ' "Fax" with mode "Ftp" goes to IsSupportFtp, which rejects the Fax group. Group
            ' "Scan" with mode "Fax" also gives False, because IsSupportFax accepts only an empty
            ' group.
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
                    ' Unregistered program key. 
                    ' Edit is enabled.
                    Return True
                ' objProgramKey is passed on only for the Abbr and GroupAbbr modes; every other
                ' mode never receives it.
                Case "Abbr"
                    Return Me.IsSupportAbbr(objProgramKey, objDeviceInfo)
                Case "GroupAbbr"
                    Return Me.IsSupportGroup(objProgramKey, objDeviceInfo)
                Case "WebDav"
                    Return Me.IsSupportWebDAV(objDeviceInfo)
                Case Else
                    Return False
            End Select

        End Function

        ''' <summary>
        ''' Only the "Scan" and "Fax" groups are recognised, and each reads the device's matching
        ''' support flag. This function has no Try, so an exception while walking the device chain
        ''' reaches the caller.
        ''' </summary>
        Public Function IsEnableSendGroup(ByVal objDeviceInfo As CDevice _
                                        , ByVal strSendGroup As String) As Boolean
            Dim blnIsEnable As Boolean

            Select Case strSendGroup
                Case "Scan"
                    Return (objDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportScan)
                Case "Fax"
                    Return (objDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportFax)
            End Select

            ' blnIsEnable is never assigned, so any other group, "DoNotCare" included, returns
            ' False.
            Return blnIsEnable

        End Function

#Region " SendMode Support Method "

        ''' <summary>
        ''' The support function object is fetched but never inspected. The result is True whenever
        ''' the property chain from objDeviceInfo can be walked, and False if any step throws, for
        ''' example when the device is Nothing.
        ''' </summary>
        Public Function IsSupportEmail(ByVal objDeviceInfo As CDevice) As Boolean
            Try
                Dim objSupportFunction = objDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' A "Fax" group is rejected before the device is read; any other group gets the device's
        ''' scan support flag.
        ''' </summary>
        Public Function IsSupportFtp(ByVal objDeviceInfo As CDevice _
                                     , ByVal strSendGroup As String) As Boolean
            Try
                If strSendGroup = "Fax" Then Return False
                Dim objSupportFunction = objDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction
                Return objSupportFunction.IsSupportScan
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Needs both scan support and an enabled WebDav network setting. VB's And evaluates both
        ''' sides, so the WebDav setting is read even when scan is unsupported, and an exception
        ''' from either side gives False.
        ''' </summary>
        Public Function IsSupportWebDAV(ByVal objDeviceInfo As CDevice) As Boolean
            Try
                Dim objSupportFunction = objDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction
                Return objSupportFunction.IsSupportScan And objDeviceInfo.DeviceData.DeviceAdminSetting.NetworkSetting.WebDav.IsEnable
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Follows the same rule as FTP: disabled for the "Fax" group and otherwise equal to scan
        ''' support.
        ''' </summary>
        Public Function IsSupportSmb(ByVal objDeviceInfo As CDevice _
                                     , ByVal strSendGroup As String) As Boolean
            Try
                If strSendGroup = "Fax" Then Return False
                Dim objSupportFunction = objDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction
                Return objSupportFunction.IsSupportScan
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Only an empty group reaches the device's fax flag. "Fax", "Scan" or any other non-empty
        ''' group returns False without reading the device.
        ''' </summary>
        Public Function IsSupportFax(ByVal objDeviceInfo As CDevice _
                                     , ByVal strSendGroup As String) As Boolean
            Try
                If strSendGroup = "" Then
                    Dim objSupportFunction = objDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction
                    Return objSupportFunction.IsSupportFax
                Else
                    Return False
                End If
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Uses the same group rule as IsSupportFax but returns the device's IsSupportFax2nd flag.
        ''' </summary>
        Public Function IsSupportFax2nd(ByVal objDeviceInfo As CDevice _
                                        , ByVal strSendGroup As String) As Boolean

            Try
                If strSendGroup = "" Then
                    Dim objSupportFunction = objDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction
                    Return objSupportFunction.IsSupportFax2nd
                Else
                    Return False
                End If
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Returns True for every device without reading the argument, so the Catch is never
        ''' reached.
        ''' </summary>
        Public Function IsSupportBox(ByVal objDeviceInfo As CDevice) As Boolean
            Try
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Returns False for every device and never reads the argument.
        ''' </summary>
        Public Function IsSupportBoxBody(ByVal objDeviceInfo As CDevice) As Boolean
            Try
                Return False
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Like IsSupportBoxBody, returns a fixed False whatever device is passed.
        ''' </summary>
        Public Function IsSupportBoxFiery(ByVal objDeviceInfo As CDevice) As Boolean
            Try
                Return False
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Returns the device's Ifax support flag, or False if walking the property chain throws.
        ''' </summary>
        Public Function IsSupportIfax(ByVal objDeviceInfo As CDevice) As Boolean
            Try
                Dim objSupportFunction = objDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction
                Return objSupportFunction.IsSupportIfax
            Catch ex As Exception
                Return False
            End Try
        End Function


        ''' <summary>
        ''' All three conditions must hold: fax support, SIP adapter support, and a network fax
        ''' TypeInfo equal to "SipFax". For example, a fax-capable device with a SIP adapter but any
        ''' other TypeInfo returns False. The nested tests stop at the first failed condition, so
        ''' later settings are not read.
        ''' </summary>
        Public Function IsSupportSipFax(ByVal objDeviceInfo As CDevice) As Boolean
            Try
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

#End Region

    End Class

End Namespace
