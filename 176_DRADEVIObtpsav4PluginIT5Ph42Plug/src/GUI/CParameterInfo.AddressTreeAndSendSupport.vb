' Recomputes the state label and font of the address and send-setting nodes in the settings tree,
' and answers whether a send mode or send group can be used on a given device. UpdateAddressTree
' passes each part of the device data to a Check…Update method. Each of those asks a validator for
' the error or edited status, calls SetNodeText to relabel its node, and records the result in the
' shared myIsErrorNode and myIsEditedNode arrays. The summary node at index 7 is then derived from
' those arrays, so the child checks must run first. The IsEnableSendMode pair dispatches on mode
' strings to IsSupport… predicates, and the VLAN variant recurses through the abbreviation and
' group entries that a program key references.
Option Strict On

Imports System.Text

Imports DRADEVIO.bt.psa.v4.DataObjectV613
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.System.Parameter

Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Utility
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Common

Namespace GUI
    Partial Public Class CParameterInfo

#Region "メンバー変数・定数"

        ' First Function Setting

        ' Nodes of Function Setting
        ' Array for tracking error or updating function setting

#End Region ' メンバー変数・定数

#Region "メソッド - 公開"
        ''' <summary>
        ''' Update TreeView's Address item
        ''' </summary>
        ''' <param name="objDevice"></param>
        ''' <remarks></remarks>
        Private Sub UpdateAddressTree(ByVal objDevice As CDevice)
            ' Any exception thrown by a check is swallowed. A failing step therefore skips the
            ' remaining checks and the index 7 update, and those nodes keep whatever text they
            ' already had.
            Try
                ' Every call passes False for the VLAN flag, so the abbreviation, group and
                ' program-key nodes updated here are the non-VLAN items. Subject and content edit
                ' detection compares the DeviceData permanent setting with the DeviceDataB02 one.
                ' Their error checks, and all the other checks, read only the collections from
                ' DeviceData.
                With objDevice
                    ' Abbreviation (VLAN disable)
                    CheckAbbrUpdate(.DeviceData.Address.AbbrCollection, False)

                    ' Group Abbreviation (VLAN disable)
                    CheckGroupAbbrUpdate(.DeviceData.Address.GroupAbbrCollection, False)

                    ' Programkey (VLAN disable)
                    CheckProgramKeyUpdate(.DeviceData.Address.ProgramKeyCollection, False)

                    'Program pagename
                    CheckPageNameUpdate(.DeviceData.Address.ProgramPageNameInf.ProgramPageNameList)

                    ' Send Settings (Subject - Detail)
                    CheckSubjectUpdate(.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.SubjectSettingList, .DeviceData.DeviceAdminSetting.PermanentSetting, .DeviceDataB02.DeviceAdminSetting.PermanentSetting)

                    ' Send Settings (Content - Detail)
                    CheckContentUpdate(.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.ContentSettingList, .DeviceData.DeviceAdminSetting.PermanentSetting, .DeviceDataB02.DeviceAdminSetting.PermanentSetting)

                    ' Send Settings(Prefix/Suffix - Detail)
                    CheckPrefixSuffixUpdate(.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.PrefixSettingList, .DeviceData.DeviceAdminSetting.PermanentSetting.Scan.SuffixSettingList)
                End With

                ' Error outranks edited: node 7 shows the error label if any of the seven child
                ' flags is an error, even when others are only edited. The flags are read after
                ' the checks above have set them. The check methods only ever set flags to True,
                ' so a flag raised earlier stays raised through these methods.
                If IsAddressSettingError() Then
                    SetNodeText(NodeType.OnError, 7)
                ElseIf IsAddressSettingEdited() Then
                    SetNodeText(NodeType.Edited, 7)
                Else
                    SetNodeText(NodeType.Normal, 7)
                End If
            Catch ex As Exception

            End Try
        End Sub

        ''' <summary>
        ''' if Address Setting contains any Error
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Function IsAddressSettingError() As Boolean
            ' Combines the error flags of the seven non-VLAN child items with OrElse, stopping at
            ' the first True. Indexes 8 and 9 are the items that CheckAbbrUpdate and
            ' CheckGroupAbbrUpdate write when bIsVLAN is False.
            Return myIsErrorNode(8) OrElse myIsErrorNode(9) OrElse myIsErrorNode(TreeItem_ProgramKeySetting) OrElse _
            myIsErrorNode(TreeItem_PageNameSetting) OrElse myIsErrorNode(TreeItem_TitleSetting) OrElse myIsErrorNode(TreeItem_TextSetting) OrElse myIsErrorNode(TreeItem_PrefixSetting)
        End Function

        ''' <summary>
        ''' if Address Setting contains any Edited
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Function IsAddressSettingEdited() As Boolean
            ' Reads the edited flags of the same seven items as IsAddressSettingError.
            ' UpdateAddressTree consults it only when no error flag is set.
            Return myIsEditedNode(8) OrElse myIsEditedNode(9) OrElse myIsEditedNode(TreeItem_ProgramKeySetting) OrElse _
            myIsEditedNode(TreeItem_PageNameSetting) OrElse myIsEditedNode(TreeItem_TitleSetting) OrElse myIsEditedNode(TreeItem_TextSetting) OrElse myIsEditedNode(TreeItem_PrefixSetting)
        End Function

        ''' <summary>
        ''' if Admin Setting contains any Error
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Function IsAdminSettingError(ByVal enmEditFlag As CEnumDefine.EEditFlag) As Boolean
            ' Flag values 5 and 6 count as error; every other value, including undefined ones,
            ' gives False.
            Select Case enmEditFlag
                Case CType(5, CEnumDefine.EEditFlag), CType(6, CEnumDefine.EEditFlag)
                    Return True
                Case Else
                    Return False
            End Select

        End Function

        ''' <summary>
        ''' if Admin Setting contains any Edited
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Function IsAdminSettingEdited(ByVal enmEditFlag As CEnumDefine.EEditFlag) As Boolean
            ' Flag values 0, 1 and 2 count as edited. This set and the one in IsAdminSettingError
            ' don't overlap, so no value is reported as both.
            Select Case enmEditFlag
                Case CType(0, CEnumDefine.EEditFlag), CType(1, CEnumDefine.EEditFlag), CType(2, CEnumDefine.EEditFlag)
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' Sets the abbreviation node's state from the collection, at index
        ''' TreeItem_AddressSettingVLAN when bIsVLAN is True and index 8 otherwise. Error takes
        ''' precedence over edited, and only the chosen state's flag is raised. A Normal result
        ''' relabels the node but leaves both flags as they were.
        ''' </summary>
        Private Sub CheckAbbrUpdate(ByVal objAbbrCollection As CAbbrCollection, ByVal bIsVLAN As Boolean)
            Dim intFunctionItem As Integer

            If bIsVLAN Then
                intFunctionItem = TreeItem_AddressSettingVLAN
            Else
                intFunctionItem = 8
            End If

            If (Utility.CAbbr.IsError(objAbbrCollection)) Then
                SetNodeText(NodeType.OnError, intFunctionItem)
                myIsErrorNode(intFunctionItem) = True
            ElseIf (Utility.CAbbr.IsEdited(objAbbrCollection)) Then
                SetNodeText(NodeType.Edited, intFunctionItem)
                myIsEditedNode(intFunctionItem) = True
            Else
                SetNodeText(NodeType.Normal, intFunctionItem)
            End If
        End Sub

        ''' <summary>
        ''' Works like CheckAbbrUpdate for the group abbreviation collection, writing to
        ''' TreeItem_GroupSettingVLAN or index 9.
        ''' </summary>
        Private Sub CheckGroupAbbrUpdate(ByVal objGroupAbbrCollection As CGroupAbbrCollection, ByVal bIsVLAN As Boolean)
            Dim intFunctionItem As Integer

            If bIsVLAN Then
                intFunctionItem = TreeItem_GroupSettingVLAN
            Else
                intFunctionItem = 9
            End If

            If (Utility.CGroupAbbr.IsError(objGroupAbbrCollection)) Then
                SetNodeText(NodeType.OnError, intFunctionItem)
                myIsErrorNode(intFunctionItem) = True
            Else
                If (Utility.CGroupAbbr.IsEdited(objGroupAbbrCollection)) Then
                    SetNodeText(NodeType.Edited, intFunctionItem)
                    myIsEditedNode(intFunctionItem) = True
                Else
                    SetNodeText(NodeType.Normal, intFunctionItem)
                End If
            End If
        End Sub

        ''' <summary>
        ''' Follows the same pattern for program keys; here both the VLAN and non-VLAN indexes come
        ''' from named constants.
        ''' </summary>
        Private Sub CheckProgramKeyUpdate(ByVal objProgramKeyCollection As CProgramKeyCollection, ByVal bIsVLAN As Boolean)
            Dim intFunctionItem As Integer

            If bIsVLAN Then
                intFunctionItem = TreeItem_ProgramKeySettingVLAN
            Else
                intFunctionItem = TreeItem_ProgramKeySetting
            End If

            If (Utility.CProgramKey.IsError(objProgramKeyCollection)) Then
                SetNodeText(NodeType.OnError, intFunctionItem)
                myIsErrorNode(intFunctionItem) = True
            Else
                If (Utility.CProgramKey.IsEdited(objProgramKeyCollection)) Then
                    SetNodeText(NodeType.Edited, intFunctionItem)
                    myIsEditedNode(intFunctionItem) = True
                Else
                    SetNodeText(NodeType.Normal, intFunctionItem)
                End If
            End If
        End Sub

        ''' <summary>
        ''' Page names have no VLAN variant, so the node index is fixed to TreeItem_PageNameSetting.
        ''' </summary>
        Private Sub CheckPageNameUpdate(ByVal objProgramPageNameList As CProgramPageNameList)
            Dim intFunctionItem As Integer = TreeItem_PageNameSetting

            If (CSubjectContent.IsPageNameError(objProgramPageNameList)) Then
                SetNodeText(NodeType.OnError, intFunctionItem)
                myIsErrorNode(intFunctionItem) = True
            Else
                If (CSubjectContent.IsPageNameEdited(objProgramPageNameList)) Then
                    SetNodeText(NodeType.Edited, intFunctionItem)
                    myIsEditedNode(intFunctionItem) = True
                Else
                    SetNodeText(NodeType.Normal, intFunctionItem)
                End If
            End If
        End Sub

        ''' <summary>
        ''' Error is judged from the subject list alone. The edited test instead compares the whole
        ''' current permanent setting with the second setting argument, which UpdateAddressTree
        ''' takes from DeviceDataB02.
        ''' </summary>
        Private Sub CheckSubjectUpdate(ByVal objSubjectSettingList As CSubjectSettingCollection, ByVal objParmanentSetting As CDevicePermanentSetting, ByVal objOriginalParmanentSetting As CDevicePermanentSetting)
            Dim intFunctionItem As Integer = TreeItem_TitleSetting

            If (CSubjectContent.IsSubjectError(objSubjectSettingList)) Then
                SetNodeText(NodeType.OnError, intFunctionItem)
                myIsErrorNode(intFunctionItem) = True
            Else
                If (CSubjectContent.IsSubjectEdited(objParmanentSetting, objOriginalParmanentSetting)) Then
                    SetNodeText(NodeType.Edited, intFunctionItem)
                    myIsEditedNode(intFunctionItem) = True
                Else
                    SetNodeText(NodeType.Normal, intFunctionItem)
                End If
            End If
        End Sub

        ''' <summary>
        ''' Mirrors CheckSubjectUpdate for the content settings, writing to the TreeItem_TextSetting
        ''' node.
        ''' </summary>
        Private Sub CheckContentUpdate(ByVal objContentSettingList As CContentSettingCollection, ByVal objParmanentSetting As CDevicePermanentSetting, ByVal objOriginalParmanentSetting As CDevicePermanentSetting)
            Dim intFunctionItem As Integer = TreeItem_TextSetting

            If (CSubjectContent.IsContentError(objContentSettingList)) Then
                SetNodeText(NodeType.OnError, intFunctionItem)
                myIsErrorNode(intFunctionItem) = True
            Else
                If (CSubjectContent.IsContentEdited(objParmanentSetting, objOriginalParmanentSetting)) Then
                    SetNodeText(NodeType.Edited, intFunctionItem)
                    myIsEditedNode(intFunctionItem) = True
                Else
                    SetNodeText(NodeType.Normal, intFunctionItem)
                End If
            End If
        End Sub

        ''' <summary>
        ''' Prefix and suffix share the single TreeItem_PrefixSetting node, so their states are
        ''' merged with error taking priority. A prefix error gives error; an edited prefix gives
        ''' edited only when the suffix has no error; otherwise the suffix decides. Example: an
        ''' edited prefix with a suffix in error fails the second test, falls to the suffix branch
        ''' and shows error, while a clean prefix with an edited suffix shows edited.
        ''' </summary>
        Private Sub CheckPrefixSuffixUpdate(ByVal objPrefixSettingCollection As CPrefixSettingCollection, ByVal objSuffixSettingCollection As CSuffixSettingCollection)
            Dim intFunctionItem As Integer = TreeItem_PrefixSetting

            ' Check Prefix
            If (CPrefixSuffix.IsPrefixError(objPrefixSettingCollection)) Then
                SetNodeText(NodeType.OnError, intFunctionItem)
                myIsErrorNode(intFunctionItem) = True
            ElseIf CPrefixSuffix.IsPrefixEdited(objPrefixSettingCollection) AndAlso Not CPrefixSuffix.IsSuffixError(objSuffixSettingCollection) Then
                SetNodeText(NodeType.Edited, intFunctionItem)
                myIsEditedNode(intFunctionItem) = True
            Else
                ' Check Suffix
                If (CPrefixSuffix.IsSuffixError(objSuffixSettingCollection)) Then
                    SetNodeText(NodeType.OnError, intFunctionItem)
                    myIsErrorNode(intFunctionItem) = True
                ElseIf CPrefixSuffix.IsSuffixEdited(objSuffixSettingCollection) Then
                    SetNodeText(NodeType.Edited, intFunctionItem)
                    myIsEditedNode(intFunctionItem) = True
                Else
                    SetNodeText(NodeType.Normal, intFunctionItem)
                End If
            End If
        End Sub

        ''' <summary>
        ''' Rebuilds a node's label from FunctionStringArray and restyles its font: regular for
        ''' Normal, bold for Edited, and bold italic for OnError. When the FunctionNodeArray entry
        ''' for the item is Nothing, the call changes nothing.
        ''' </summary>
        Private Sub SetNodeText(ByVal enmNodeType As NodeType, ByVal intFunctionItem As Integer)
            Dim sbText As New StringBuilder()
            Dim nodeStyle As Font = Nothing
            Dim node As TreeNode

            If Not FunctionNodeArray(intFunctionItem) Is Nothing Then
                ' The label always starts from the stored base text, so each call replaces the
                ' previous state suffix instead of adding another one.
                sbText.Append(FunctionStringArray(intFunctionItem))

                node = FunctionNodeArray(intFunctionItem)

                Select Case enmNodeType
                    Case NodeType.Normal
                        nodeStyle = New Font(node.NodeFont.Name, node.NodeFont.Size, FontStyle.Regular)
                    Case NodeType.Edited
                        sbText.Append("(")
                        sbText.Append(myEditedResource)
                        sbText.Append(")")
                        ' Pads with as many spaces as the text already holds, doubling its length.
                        ' Example: a 4-character label plus "(", a 6-character resource and ")"
                        ' makes 12 characters, so 12 spaces are appended, giving a 24-character
                        ' label.
                        sbText.Append(Space(Len(sbText.ToString)))

                        nodeStyle = New Font(node.NodeFont.Name, node.NodeFont.Size, FontStyle.Bold)
                    Case NodeType.OnError
                        sbText.Append("(")
                        sbText.Append(myErrorResource)
                        sbText.Append(")")
                        ' Uses the same padding rule as the Edited branch, measured on the error
                        ' text.
                        sbText.Append(Space(Len(sbText.ToString)))

                        nodeStyle = New Font(node.NodeFont.Name, node.NodeFont.Size, FontStyle.Bold Or FontStyle.Italic)
                End Select

                If node.NodeFont IsNot Nothing Then
                    node.NodeFont = nodeStyle
                End If
                node.Text = sbText.ToString
                node = Nothing
            End If
        End Sub

        ''' <summary>
        ''' Check if the current Address of ProgramKey can be used with this sendGroup
        ''' </summary>
        Public Function IsEnableSendMode(ByVal strSendGroup As String, ByVal strSendMode As String, ByVal objDeviceInfo As CDevice, Optional ByVal objProgramKey As DataObjectV613.Device.Address.CProgramKey = Nothing) As Boolean

            ' The group "DoNotCare" accepts any mode, even an unknown string, before the mode is
            ' examined at all.
            Select Case strSendGroup
                Case "DoNotCare"
                    Return True
                Case Else
                    ' Do nothing
            End Select

            ' Unlisted mode strings return False, while "None" is accepted whatever the device.
            Select Case strSendMode
                Case "Email"
                    Return IsSupportEmail(objDeviceInfo)
                Case "Ftp"
                    ' Ftp, Smb and Fax forward the group, so one mode can be allowed for one group
                    ' and refused for another. IsSupportFax, for instance, accepts only an empty
                    ' group.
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
                    Return IsSupportAbbr(objProgramKey, objDeviceInfo)
                Case "GroupAbbr"
                    Return IsSupportGroup(objProgramKey, objDeviceInfo)
                Case "WebDav"
                    Return IsSupportWebDAV(objDeviceInfo)
                Case Else
                    Return False
            End Select
        End Function
        ''' <summary>
        ''' Identical to IsEnableSendMode, except that Abbr and GroupAbbr resolve through the VLAN
        ''' data via IsSupportAbbrVLAN and IsSupportGroupVLAN. A change to the shared mode list has
        ''' to be made in both functions.
        ''' </summary>
        Public Function IsEnableSendModeVLAN(ByVal strSendGroup As String, ByVal strSendMode As String, ByVal objDeviceInfo As CDevice, Optional ByVal objProgramKey As DataObjectV613.Device.Address.CProgramKey = Nothing) As Boolean

            Select Case strSendGroup
                Case "DoNotCare"
                    Return True
                Case Else
                    ' Do nothing
            End Select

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
                    ' A nested reference recurses with objProgramKey set to Nothing. An
                    ' abbreviation whose own mode is Abbr or GroupAbbr therefore ends in a caught
                    ' exception and reports False.
                    Return IsSupportAbbrVLAN(objProgramKey, objDeviceInfo)
                Case "GroupAbbr"
                    Return IsSupportGroupVLAN(objProgramKey, objDeviceInfo)
                Case "WebDav"
                    Return IsSupportWebDAV(objDeviceInfo)
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' Looks up the abbreviation that the program key points to and checks that abbreviation's
        ''' own send mode with an empty group.
        ''' </summary>
        Public Function IsSupportAbbrVLAN(ByVal objProgramKey As DataObjectV613.Device.Address.CProgramKey, ByVal objDeviceInfo As CDevice) As Boolean
            Try
                Dim strAbbrNo As String = objProgramKey.SendConfiguration.AddressInfo.AbbrNo

                ' Abbreviation numbers are 1-based strings, so AbbrNo "3" selects element 2 of the
                ' VLAN abbreviation collection. A non-numeric number makes CInt throw, and the
                ' Catch turns that into False.
                Dim objAbbr As DataObjectV613.Device.Address.CAbbr = objDeviceInfo.DeviceDataVLAN.Address.AbbrCollection(CInt(strAbbrNo) - 1)

                ' With the empty group string, Fax is judged by device capability in IsSupportFax,
                ' while Ftp and Smb fall through to scan support.
                If IsEnableSendModeVLAN("", objAbbr.SendConfiguration.AddressInfo.SendMode, objDeviceInfo, Nothing) Then
                    Return True
                End If

                objAbbr = Nothing
                Return False

            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Returns True as soon as any member abbreviation of the referenced VLAN group has a
        ''' supported send mode. A group with no members returns False.
        ''' </summary>
        Public Function IsSupportGroupVLAN(ByVal objProgramKey As DataObjectV613.Device.Address.CProgramKey, ByVal objDeviceInfo As CDevice) As Boolean
            Try
                Dim strKeyNo As String
                Dim strAbbrNo As String = objProgramKey.SendConfiguration.AddressInfo.GroupAbbrNo

                Dim objGroup As DataObjectV613.Device.Address.CGroupAbbr = objDeviceInfo.DeviceDataVLAN.Address.GroupAbbrCollection(CInt(strAbbrNo) - 1)
                For Each strKeyNo In objGroup.AbbrNoList
                    ' Each member number is 1-based, like AbbrNo. An exception on any member, such
                    ' as one from a non-numeric number, ends the whole check with False, even if a
                    ' later member would have qualified.
                    If IsEnableSendModeVLAN("", objDeviceInfo.DeviceDataVLAN.Address.AbbrCollection(CInt(strKeyNo) - 1).SendConfiguration.AddressInfo.SendMode, objDeviceInfo, Nothing) Then
                        Return True
                    End If
                Next

                objGroup = Nothing
                Return False

            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Check Send mode of Programkey is available with this Senddevice
        ''' </summary>
        Public Function IsEnableSendGroup(ByVal objDeviceInfo As CDevice, ByVal strSendGroup As String) As Boolean
            ' Fax is enabled when the device supports fax or, failing that, when its system
            ' connection reports prefix/suffix. Any group other than "Scan" or "Fax" leaves the
            ' Select without a Return, so the function yields its default value, False.
            Select Case strSendGroup
                Case "Scan"
                    Return objDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportScan
                Case "Fax"
                    Return If(objDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportFax, True, objDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SystemConnection.IsPrefixSuffix)
            End Select
        End Function

        ''' <summary>
        ''' Check Email is available with this Senddevice
        ''' </summary>
        Public Function IsSupportEmail(ByVal objDeviceInfo As CDevice) As Boolean
            ' The result depends only on whether the SupportFunction path can be read: True when
            ' it can, False when reading it throws.
            Try
                Dim objSupportFunction As Object = objDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction
                Return True

            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Check FTP is available with this Senddevice
        ''' </summary>
        Public Function IsSupportFtp(ByVal objDeviceInfo As CDevice, ByVal strSendGroup As String) As Boolean
            ' FTP is refused for the "Fax" group; any other group, including an empty one, follows
            ' the device's scan support.
            Try
                If strSendGroup = "Fax" Then
                    Return False
                Else
                    Return (objDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportScan)
                End If
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Check WebDAV is available with this Senddevice
        ''' </summary>
        Public Function IsSupportWebDAV(ByVal objDeviceInfo As CDevice) As Boolean
            Try
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function


        ''' <summary>
        ''' Check SMB is available with this Senddevice
        ''' </summary>
        Public Function IsSupportSmb(ByVal objDeviceInfo As CDevice, ByVal strSendGroup As String) As Boolean
            ' Uses the same rule as IsSupportFtp: refused for "Fax", otherwise scan support
            ' decides.
            Try
                If strSendGroup = "Fax" Then
                    Return False
                Else
                    Return (objDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportScan)
                End If
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Fax is reported only for an empty group, which is what the VLAN abbreviation checks
        ''' pass; any named group, even "Fax", returns False. With an empty group, direct fax
        ''' support gives True, and otherwise IsSupportPrefixSuffix decides.
        ''' </summary>
        Public Function IsSupportFax(ByVal objDeviceInfo As CDevice, ByVal strSendGroup As String) As Boolean
            Try
                If strSendGroup = "" Then
                    If Not objDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportFax Then
                        Return IsSupportPrefixSuffix(objDeviceInfo)
                    Else
                        Return True
                    End If
                Else
                    Return False
                End If
            Catch ex As Exception
                Return False
            End Try
        End Function
#End Region ' メソッド - 公開

    End Class
End Namespace
