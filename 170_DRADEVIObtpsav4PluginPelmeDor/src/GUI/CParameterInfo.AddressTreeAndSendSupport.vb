Imports System.Windows.Forms
Imports DRADEVIO.bt.psa.v4.DataObjectV62
Imports System.Text
Imports System.Drawing
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.Library

Namespace GUI

    Partial Public Class CParameterInfo

        ' Function String Array

        ' Function Object Array

        ' Const Value

        ''' <summary>
        ''' Check Group Abbreviation SettingInfo Updated
        ''' </summary>
        ''' <param name="objGroupAbbrCollection">groupAbbr object</param>
        ''' <remarks>Original from VB6 Method</remarks>
        Private Sub CheckGroupAbbrUpdate(ByVal objGroupAbbrCollection As Device.Address.CGroupAbbrCollection)

            ' The index is the same slot in the node, string and flag arrays that the named
            ' constants select for the other entries.
            Dim intFunctionItem As Integer = 9

            ' Error is tested before Edited, so an entry that is both shows as error.
            If Utility.CGroupAbbr.IsError(objGroupAbbrCollection) Then
                '1.Error
                SetNodeText(NodeType.OnError, intFunctionItem)
                ' These checks only ever set a flag to True. A node that later returns to Normal
                ' keeps a True set by an earlier call.
                myIsErrorNode(intFunctionItem) = True
            ElseIf Utility.CGroupAbbr.IsEdited(objGroupAbbrCollection) Then
                '2.Edited
                SetNodeText(NodeType.Edited, intFunctionItem)
                myIsEditedNode(intFunctionItem) = True
            Else
                '3.Normal
                SetNodeText(NodeType.Normal, intFunctionItem)
            End If

        End Sub

        ''' <summary>
        ''' Check ButtonInfo Updated
        ''' </summary>
        ''' <param name="objProgramKeyCollection">programkey object</param>
        ''' <remarks>Original from VB6 Method</remarks>
        Private Sub CheckProgramKeyUpdate(ByVal objProgramKeyCollection As Device.Address.CProgramKeyCollection)

            Dim intFunctionItem As Integer = TreeItem_ProgramKeySetting

            If Utility.CProgramKey.IsError(objProgramKeyCollection) Then
                '1.Error
                SetNodeText(NodeType.OnError, intFunctionItem)
                myIsErrorNode(intFunctionItem) = True
            ElseIf Utility.CProgramKey.IsEdited(objProgramKeyCollection) Then
                '2.Edited
                SetNodeText(NodeType.Edited, intFunctionItem)
                myIsEditedNode(intFunctionItem) = True
            Else
                '3.Normal
                SetNodeText(NodeType.Normal, intFunctionItem)
            End If

        End Sub

        ''' <summary>
        ''' Check PageName SettingInfo Updated
        ''' </summary>
        ''' <param name="objProgramPageNameList">page name object</param>
        ''' <remarks>Original from VB6 Method</remarks>
        Private Sub CheckPageNameUpdate(ByVal objProgramPageNameList _
                                             As Device.Address.Parameter.CProgramPageNameList)

            Dim intFunctionItem As Integer = TreeItem_PageNameSetting

            If Utility.CSubjectContent.IsPageNameError(objProgramPageNameList) Then
                '1. Error
                SetNodeText(NodeType.OnError, intFunctionItem)
                myIsErrorNode(intFunctionItem) = True
            ElseIf Utility.CSubjectContent.IsPageNameEdited(objProgramPageNameList) Then
                '2. Edited
                SetNodeText(NodeType.Edited, intFunctionItem)
                myIsEditedNode(intFunctionItem) = True
            Else
                '3. Normal
                SetNodeText(NodeType.Normal, intFunctionItem)
            End If

        End Sub

        ''' <summary>
        ''' Check Subject SettingInfo Updated
        ''' </summary>
        ''' <param name="objSubjectSettingList">subject setting object</param>
        ''' <param name="objParmanentSetting">Parmanent Setting object before Edit</param>
        ''' <param name="objOriginalParmanentSetting">Parmanent Setting object after Edit</param>
        ''' <remarks>Original from VB6 Method</remarks>
        Private Sub CheckSubjectUpdate(ByVal objSubjectSettingList As Device.AdminSetting.Permanent.Parameter.CSubjectSettingCollection, _
                 ByVal objParmanentSetting As Device.AdminSetting.CDevicePermanentSetting, _
                 ByVal objOriginalParmanentSetting As Device.AdminSetting.CDevicePermanentSetting)

            Dim intFunctionItem As Integer = TreeItem_TitleSetting

            If Utility.CSubjectContent.IsSubjectError(objSubjectSettingList) Then
                '1. Error
                SetNodeText(NodeType.OnError, intFunctionItem)
                myIsErrorNode(intFunctionItem) = True
            ElseIf Utility.CSubjectContent.IsSubjectEdited(objParmanentSetting, objOriginalParmanentSetting) Then
                '2. Edited
                SetNodeText(NodeType.Edited, intFunctionItem)
                myIsEditedNode(intFunctionItem) = True
            Else
                '3. Normal
                SetNodeText(NodeType.Normal, intFunctionItem)
            End If

        End Sub

        ''' <summary>
        ''' Check Content SettingInfo Updated
        ''' </summary>
        ''' <param name="objContentSettingList">content setting object</param>
        ''' <param name="objParmanentSetting">Parmanent Setting object before Edit</param>
        ''' <param name="objOriginalParmanentSetting">Parmanent Setting object after Edit</param>
        ''' <remarks>Original from VB6 Method</remarks>
        Private Sub CheckContentUpdate(ByVal objContentSettingList As Device.AdminSetting.Permanent.Parameter.CContentSettingCollection, _
                    ByVal objParmanentSetting As Device.AdminSetting.CDevicePermanentSetting, _
                    ByVal objOriginalParmanentSetting As Device.AdminSetting.CDevicePermanentSetting)

            Dim intFunctionItem As Integer = TreeItem_TextSetting

            If Utility.CSubjectContent.IsContentError(objContentSettingList) Then
                '1. Error
                SetNodeText(NodeType.OnError, intFunctionItem)
                myIsErrorNode(intFunctionItem) = True
            ElseIf Utility.CSubjectContent.IsContentEdited(objParmanentSetting, objOriginalParmanentSetting) Then
                '2. Edited
                SetNodeText(NodeType.Edited, intFunctionItem)
                myIsEditedNode(intFunctionItem) = True
            Else
                '3. Normal
                SetNodeText(NodeType.Normal, intFunctionItem)
            End If

        End Sub

        ''' <summary>
        ''' Check Pre/Suf SettingInfo Updated
        ''' </summary>
        ''' <param name="objPrefixSettingCollection">prefix collection object</param>
        ''' <param name="objSuffixSettingCollection">suffix collection object</param>
        ''' <remarks>Original from VB6 Method</remarks>
        Private Sub CheckPrefixSuffixUpdate(ByVal objPrefixSettingCollection As Device.AdminSetting.Permanent.Parameter.CPrefixSettingCollection, _
                 ByVal objSuffixSettingCollection As Device.AdminSetting.Permanent.Parameter.CSuffixSettingCollection)

            Dim intFunctionItem As Integer = TreeItem_PrefixSetting

            ' Check Prefix Setting
            If Utility.CPrefixSuffix.IsPrefixError(objPrefixSettingCollection) Then
                ' 1. Error
                SetNodeText(NodeType.OnError, intFunctionItem)
                myIsErrorNode(intFunctionItem) = True
            ElseIf Utility.CPrefixSuffix.IsPrefixEdited(objPrefixSettingCollection) Then
                ' 2. Edited
                SetNodeText(NodeType.Edited, intFunctionItem)
                myIsEditedNode(intFunctionItem) = True
            Else
                ' Check Suffix Setting
                If Utility.CPrefixSuffix.IsSuffixError(objSuffixSettingCollection) Then
                    ' 1. Error
                    SetNodeText(NodeType.OnError, intFunctionItem)
                    myIsErrorNode(intFunctionItem) = True
                ElseIf Utility.CPrefixSuffix.IsSuffixEdited(objSuffixSettingCollection) Then
                    ' 2. Edited
                    SetNodeText(NodeType.Edited, intFunctionItem)
                    myIsEditedNode(intFunctionItem) = True
                Else
                    ' 3. Normal
                    SetNodeText(NodeType.Normal, intFunctionItem)
                End If
            End If

        End Sub

        ''' <summary>
        ''' check enum state and set node text
        ''' </summary>
        ''' <param name="enmNodeType">node type</param>
        ''' <param name="intFunctionItem">function item</param>
        ''' <remarks>Original from VB6 Method</remarks>
        Private Sub SetNodeText(ByVal enmNodeType As NodeType, _
                ByVal intFunctionItem As Integer)

            Dim objFontEdit As Font = Nothing
            Dim strBuf As New StringBuilder

            ' A node that is Nothing is skipped and keeps its old text and font. The index must
            ' still be in range of FunctionNodeArray, or this throws.
            If Not FunctionNodeArray(intFunctionItem) Is Nothing Then

                ' Make Text
                strBuf.Append(FunctionStringArray(intFunctionItem))

                With FunctionNodeArray(intFunctionItem)

                    ' Make Font Style
                    Select Case enmNodeType
                        ' Normal shows the bare function string in regular weight, with no suffix
                        ' and no padding.
                        Case NodeType.Normal        ' 1.Normal

                            ' The new font takes the node's current name and size, so only the
                            ' style differs between states.
                            objFontEdit = New Font(.NodeFont.Name, .NodeFont.Size, _
                                FontStyle.Regular)

                        Case NodeType.Edited        ' 2.Edited

                            strBuf.Append("(")
                            strBuf.Append(myEditedResource)
                            strBuf.Append(")")
                            ' Space(Len(...)) appends as many spaces as the text already holds,
                            ' doubling its length: a 12-character label becomes 24 characters. The
                            ' tree sizes a node label by the control font, so the extra width
                            ' keeps the bold label from being clipped.
                            strBuf.Append(Space(Len(strBuf.ToString)))

                            objFontEdit = New Font(.NodeFont.Name, .NodeFont.Size, _
                                FontStyle.Bold)

                        Case NodeType.OnError       ' 3.error

                            strBuf.Append("(")
                            strBuf.Append(myErrorResource)
                            strBuf.Append(")")
                            ' The bold italic error font also needs the width, so the label gets
                            ' the same doubled length as the edited case.
                            strBuf.Append(Space(Len(strBuf.ToString)))

                            objFontEdit = New Font(.NodeFont.Name, .NodeFont.Size, _
                                FontStyle.Bold Or FontStyle.Italic)

                    End Select

                    ' Set node font
                    If Not .NodeFont Is Nothing Then
                        .NodeFont = objFontEdit
                    End If

                    ' Set node text
                    .Text = strBuf.ToString

                End With

            End If

        End Sub

        ''' <summary>
        ''' Check Is EnableSendMode
        ''' </summary>
        ''' <param name="strSendGroup">Send Group</param>
        ''' <param name="strSendMode">Send Mode</param>
        ''' <param name="objDeviceInfo">Device Info </param>
        ''' <param name="objProgramKey">program key object</param>
        ''' <returns>True/False</returns>
        ''' <remarks>Original from VB6 Method</remarks>
        Public Function IsEnableSendMode(ByVal strSendGroup As String, _
            ByVal strSendMode As String, _
            ByVal objDeviceInfo As CDevice, _
            Optional ByVal objProgramKey As Device.Address.CProgramKey = Nothing) As Boolean

            ' "DoNotCare" accepts every send mode before the mode is looked at, including modes
            ' not listed below.
            Select Case strSendGroup

                Case "DoNotCare"
                    Return True

            End Select

            ' A mode not matched here falls out of the Select, and the function returns False, the
            ' Boolean default.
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
                Case "Abbr"
                    ' Abbr and GroupAbbr need objProgramKey. When it is omitted, the lookup fails
                    ' inside the callee's Try and the result is False.
                    Return Me.IsSupportAbbr(objProgramKey, objDeviceInfo)
                Case "GroupAbbr"
                    Return Me.IsSupportGroup(objProgramKey, objDeviceInfo)
                Case "WebDav"
                    Return Me.IsSupportWebDAV(objDeviceInfo)

            End Select

        End Function

        ''' <summary>
        ''' Check Is EnableSendGroup
        ''' </summary>
        ''' <param name="objDeviceInfo">Device Info</param>
        ''' <param name="strSendGroup">Send Group</param>
        ''' <remarks>Original from VB6 Method</remarks>
        Public Function IsEnableSendGroup(ByVal objDeviceInfo As CDevice, _
             ByVal strSendGroup As String) As Boolean

            ' Groups other than Scan and Fax return False. There is no Try here, so a device
            ' without detail info throws to the caller.
            Select Case strSendGroup

                Case "Scan"
                    Return objDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportScan
                Case "Fax"
                    ' A fax group is enabled either by a fax unit or by a prefix/suffix system
                    ' connection.
                    Return objDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportFax _
                    OrElse objDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SystemConnection.IsPrefixSuffix

            End Select

        End Function

        ''' <summary>
        ''' Check Is Support E-mail
        ''' </summary>
        ''' <param name="objDeviceInfo">deliver info</param>
        ''' <returns>True/False</returns>
        ''' <remarks>Original from VB6 Method</remarks>
        Public Function IsSupportEmail(ByVal objDeviceInfo As CDevice) As Boolean
            Try
                Dim objScanInfo As Device.AdminSetting.DetailInfo.CSupportFunction = _
                        objDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction()
                ' Only reaching SupportFunction is checked, and its value is never inspected. Any
                ' device whose detail info can be read reports e-mail support.
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Check Is Support FTP
        ''' </summary>
        ''' <param name="objDeviceInfo">deliver info</param>
        ''' <param name="strSendGroup">send group</param>
        ''' <returns>True/False</returns>
        ''' <remarks>Original from VB6 Method</remarks>
        Public Function IsSupportFtp(ByVal objDeviceInfo As CDevice, ByVal strSendGroup As String) As Boolean

            Try

                ' The fax group never allows FTP destinations, whatever the scan support.
                If strSendGroup = "Fax" Then
                    Return False
                End If

                Dim objScanInfo As Device.AdminSetting.DetailInfo.CSupportFunction = _
                        objDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction()
                Return objScanInfo.IsSupportScan

            Catch ex As Exception
                Return False
            End Try

        End Function
        ''' <summary>
        ''' Check Is WebDAV
        ''' </summary>
        ''' <param name="objDeviceInfo">deliver info</param>
        ''' <returns>True/False</returns>
        ''' <remarks></remarks>
        Public Function IsSupportWebDAV(ByVal objDeviceInfo As CDevice) As Boolean
            Try
                ' Always True for any device.
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Check Is Support SMB
        ''' </summary>
        ''' <param name="objDeviceInfo">deliver info</param>
        ''' <param name="strSendGroup">send group</param>
        ''' <returns>True/False</returns>
        ''' <remarks>Original from VB6 Method</remarks>
        Public Function IsSupportSmb(ByVal objDeviceInfo As CDevice, ByVal strSendGroup As String) As Boolean

            Try

                ' The fax group never allows SMB destinations, whatever the scan support.
                If strSendGroup = "Fax" Then
                    Return False
                End If

                Dim objScanInfo As Device.AdminSetting.DetailInfo.CSupportFunction = _
                        objDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction()
                Return objScanInfo.IsSupportScan

            Catch ex As Exception
                Return False
            End Try

        End Function

        ''' <summary>
        ''' Check Is Support FAX
        ''' </summary>
        ''' <param name="objDeviceInfo">deliver info</param>
        ''' <param name="strSendGroup">send group</param>
        ''' <returns>True/False</returns>
        ''' <remarks>Original from VB6 Method</remarks>
        Public Function IsSupportFax(ByVal objDeviceInfo As CDevice, ByVal strSendGroup As String) As Boolean

            Try
                ' Only the scan group can report fax support. Every other group returns False.
                If strSendGroup = SEND_SCAN Then
                    '// If Support Fax Unit, and Support Fax address for Scan Fnction, Return True
                    Dim objScanInfo As Device.AdminSetting.DetailInfo.CSupportFunction = _
                        objDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction()
                    ' Without a fax unit, the answer is left to IsSupportPrefixSuffix instead of
                    ' being False.
                    If objScanInfo.IsSupportFax = False Then
                        '// If Function is Copy spool, function is Scan and Device support Prefix_Suffix, Device support fax function
                        Return Me.IsSupportPrefixSuffix(objDeviceInfo)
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

        ''' <summary>
        ''' Check Is Support FAX
        ''' </summary>
        ''' <param name="objDeviceInfo">deliver info</param>
        ''' <param name="strSendGroup">send group</param>
        ''' <returns>True/False</returns>
        ''' <remarks>Original from VB6 Method</remarks>
        Public Function IsSupportFax2nd(ByVal objDeviceInfo As CDevice, ByVal strSendGroup As String) As Boolean

            Try

                ' The gating is the same as in IsSupportFax: only the scan group is checked, and
                ' there is no prefix/suffix fallback.
                If strSendGroup = SEND_SCAN Then

                    '// If Support Fax Unit, and Support Fax address for Scan Fnction, Return True
                    Dim objScanInfo As Device.AdminSetting.DetailInfo.CSupportFunction = _
                        objDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction()
                    Return objScanInfo.IsSupportFax2nd()
                Else
                    Return False
                End If

            Catch ex As Exception
                Return False
            End Try

        End Function

        ''' <summary>
        ''' Check Is Support Box
        ''' </summary>
        ''' <param name="objDeviceInfo">deliver info</param>
        ''' <returns>True/False</returns>
        ''' <remarks>Original from VB6 Method</remarks>
        Public Function IsSupportBox(ByVal objDeviceInfo As CDevice) As Boolean

            Try
                ' Always True for any device.
                Return True
            Catch ex As Exception
                Return False
            End Try

        End Function

        ''' <summary>
        ''' Check HDD Installed
        ''' </summary>
        ''' <param name="objDeviceInfo">deliver info</param>
        ''' <returns>True/False</returns>
        ''' <remarks>Original from VB6 Method</remarks>
        Public Function IsHddInstalled(ByVal objDeviceInfo As CDevice) As Boolean

            Try
                ' Any exception on this path, such as detail info not being loaded, reads as no
                ' HDD.
                Return objDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled
            Catch ex As Exception
                Return False
            End Try

        End Function


        ''' <summary>
        ''' Check Is Support Box to Body
        ''' </summary>
        ''' <param name="objDeviceInfo">deliver info</param>
        ''' <returns>True/False</returns>
        ''' <remarks>Original from VB6 Method</remarks>
        Public Function IsSupportBoxBody(ByVal objDeviceInfo As CDevice) As Boolean
            ' Box to body is never supported, and this always returns False.
            Try
                '// No Support Body Jt Box, return false
                Return False
            Catch ex As Exception
                Return False
            End Try

        End Function

        ''' <summary>
        ''' Check Is Support Box to Fiery
        ''' </summary>
        ''' <param name="objDeviceInfo">deliver info</param>
        ''' <returns>True/False</returns>
        ''' <remarks>Original from VB6 Method</remarks>
        Public Function IsSupportBoxFiery(ByVal objDeviceInfo As CDevice) As Boolean
            ' Box to Fiery is never supported, and this always returns False.
            Try
                ' No Support Fiery Jt Box , return false
                Return False
            Catch ex As Exception
                Return False
            End Try

        End Function

        ''' <summary>
        ''' Check Is Support IFAX
        ''' </summary>
        ''' <param name="objDeviceInfo">deliver info</param>
        ''' <returns>True/False</returns>
        ''' <remarks>Original from VB6 Method</remarks>
        Public Function IsSupportIfax(ByVal objDeviceInfo As CDevice) As Boolean
            Try
                ' Any exception while reading the support data reads as no IFAX support.
                Dim objScanInfo As Device.AdminSetting.DetailInfo.CSupportFunction = _
                        objDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction()
                Return objScanInfo.IsSupportIfax()

            Catch ex As Exception
                Return False
            End Try

        End Function


        ''' <summary>
        ''' Check Is Support SipFax
        ''' </summary>
        ''' <param name="objDeviceInfo">deliver info</param>
        ''' <returns>True/False</returns>
        ''' <remarks>Original from VB6 Method</remarks>
        Public Function IsSupportSipFax(ByVal objDeviceInfo As CDevice) As Boolean
            Try
                ' Check Is Support Sip-Fax
                With objDeviceInfo.DeviceData.DeviceAdminSetting
                    ' SIP fax needs all three: a fax unit, a SIP adapter, and network fax type
                    ' "SipFax". Failing any one returns False.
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

        ''' <summary>
        ''' Check Is Support IP Address Fax
        ''' </summary>
        ''' <param name="objDeviceInfo">deliver info</param>
        ''' <returns>True/False</returns>
        ''' <remarks>Original from VB6 Method</remarks>
        Public Function IsSupportIPAddressFax(ByVal objDeviceInfo As CDevice) As Boolean
            Try
                ' Check Is Support IP Address Fax
                With objDeviceInfo.DeviceData.DeviceAdminSetting
                    ' IP address fax needs a fax unit and network fax type "IPAddressFax". No
                    ' adapter is checked.
                    If .DeviceDetailInfo.SupportFunction.IsSupportFax Then
                        If .PermanentSetting.NetworkFaxPermanentInf.NetworkFaxSetting.TypeInfo _
                                        = "IPAddressFax" Then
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
        ''' Check Is Support S/F/E Fax
        ''' </summary>
        ''' <param name="objProgramKey">object Program key</param>
        ''' <param name="objDeviceInfo">Device Info</param>
        ''' <returns>True/False</returns>
        ''' <remarks>Original from VB6 Method</remarks>
        Public Function IsSupportAbbr(ByVal objProgramKey As Device.Address.CProgramKey, ByVal objDeviceInfo As CDevice) As Boolean
            Try
                Dim strAbbrNo As String = objProgramKey.SendConfiguration.AddressInfo.AbbrNo
                ' AbbrNo is one-based and the collection is zero-based, so number 5 reads item 4.
                ' A non-numeric number makes CInt throw, and any exception here yields False.
                Dim objAbbr As Device.Address.CAbbr = objDeviceInfo.DeviceData.Address.AbbrCollection(CInt(strAbbrNo) - 1)
                ' The nested call passes no program key, so an entry whose own mode is Abbr or
                ' GroupAbbr evaluates False there. Recursion stops after one level.
                If Me.IsEnableSendMode(SEND_SCAN, objAbbr.SendConfiguration.AddressInfo.SendMode, objDeviceInfo) Then
                    Return True
                Else
                    objAbbr = Nothing
                    Return False
                End If
            Catch ex As Exception
                Return False
            End Try

        End Function

        ''' <summary>
        ''' Check Is Support Group
        ''' </summary>
        ''' <param name="objProgramKey">object Program key</param>
        ''' <param name="objDeviceInfo">Device Info</param>
        ''' <remarks>Original from VB8 Method</remarks>
        Public Function IsSupportGroup(ByVal objProgramKey As Device.Address.CProgramKey, ByVal objDeviceInfo As CDevice) As Boolean
            Try
                Dim strGroupAbbrNo As String = objProgramKey.SendConfiguration.AddressInfo.GroupAbbrNo
                ' GroupAbbrNo is one-based like AbbrNo, so number 1 reads item 0.
                Dim objGroupAbbr As Device.Address.CGroupAbbr = objDeviceInfo.DeviceData.Address.GroupAbbrCollection(CInt(strGroupAbbrNo) - 1)
                ' The group counts as supported as soon as one member is, and an empty member list
                ' returns False. An exception on any member ends the loop and the whole result is
                ' False, even if a later member would pass.
                For Each strAbbrNo As String In objGroupAbbr.AbbrNoList()
                    Dim objAbbr As Device.Address.CAbbr = objDeviceInfo.DeviceData.Address.AbbrCollection(CInt(strAbbrNo) - 1)
                    If Me.IsEnableSendMode(SEND_SCAN, objAbbr.SendConfiguration.AddressInfo.SendMode, objDeviceInfo) Then
                        Return True
                    End If
                Next
                objGroupAbbr = Nothing
                Return False

            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Check Is TrackTypePassword
        ''' </summary>
        ''' <param name="objDeviceInfo">object Device info</param>
        ''' <returns>True/False</returns>
        ''' <remarks>Original from VB6 Method</remarks>
        Public Function IsTrackTypePassword(ByVal objDeviceInfo As CDevice) As Boolean

            '// Support Track Type Simple is Track with Password Only, return true
            If objDeviceInfo.DeviceData.Authentication.AuthSetting.SimpleAuthenticateMode _
                = Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackPasswordOnly Then
                '// Return True
                Return True

            Else

                '// Return False
                Return False

            End If

        End Function

        ''' <summary>
        ''' Check Auth Type Server
        ''' </summary>
        ''' <param name="objDeviceInfo">object Device info</param>
        ''' <returns>True/False</returns>
        ''' <remarks>Original from VB6 Method</remarks>
        Public Function IsAuthTypeServer(ByVal objDeviceInfo As CDevice, ByVal bFlg As Boolean) As Boolean
            '// if device auth type server
            If objDeviceInfo.DeviceData.Authentication.AuthSetting.AuthMode.AuthType = "Server" Then
                '// Return True
                Return True
                '// if device auth type DeviceAndServer
            ElseIf objDeviceInfo.DeviceData.Authentication.AuthSetting.AuthMode.AuthType = "DeviceAndServer" Then

                ' For DeviceAndServer the caller's bFlg decides, so the result equals bFlg.
                If bFlg Then
                    Return True
                Else
                    Return False
                End If

            Else

                Return False

            End If

        End Function

        ''' <summary>
        ''' Check Auth Type Server with default auth type
        ''' </summary>
        ''' <param name="objDeviceInfo">object Device info</param>
        ''' <returns>True/False</returns>
        ''' <remarks>Original from VB6 Method</remarks>
        Public Function IsAuthTypeServerWithDefaultAuthType(ByVal objDeviceInfo As CDevice) As Boolean
            '// if device auth type server
            If objDeviceInfo.DeviceData.Authentication.AuthSetting.AuthMode.AuthType = "Server" Then
                '// Return True
                Return True
                '// if device auth type DeviceAndServer
            ElseIf objDeviceInfo.DeviceData.Authentication.AuthSetting.AuthMode.AuthType = "DeviceAndServer" Then

                '//  Check default auth type is server
                If objDeviceInfo.DeviceData.Authentication.AuthSetting.AuthMode.DefaultAuthType = "Device" Then
                    ' Only an explicit "Device" default turns this off. Any other default value
                    ' counts as server.
                    Return False
                End If
                Return True
            Else

                Return False

            End If

        End Function

        ''' <summary>
        ''' Check Auth Type DeviceAndServer
        ''' </summary>
        ''' <param name="objDeviceInfo">object Device info</param>
        ''' <returns>True/False</returns>
        ''' <remarks>Original from VB6 Method</remarks>
        Public Function IsAuthTypeDeviceAndServer(ByVal objDeviceInfo As CDevice, ByRef strDefault As String) As Boolean

            '// if device auth type DeviceAndServer
            If objDeviceInfo.DeviceData.Authentication.AuthSetting.AuthMode.AuthType = "DeviceAndServer" Then

                '//  check Auth Mode
                strDefault = objDeviceInfo.DeviceData.Authentication.AuthSetting.AuthMode.DefaultAuthType
                ' strDefault is only written when the result is True. On False the caller's
                ' variable is left unchanged.
                Return True

            Else

                Return False

            End If

        End Function

        ''' <summary>
        ''' Check Is TrackOnWithUserAuthentication
        ''' </summary>
        ''' <param name="objDeviceInfo">object Device info</param>
        ''' <returns>True/False</returns>
        ''' <remarks>Original from VB6 Method</remarks>
        Public Function IsTrackOnWith(ByVal objDeviceInfo As CDevice) As Boolean

            ' Only an exact "OnWithUserAuthentication" matches. Unlike the IsSupport methods,
            ' these auth checks have no Try, so a device without authentication data throws to the
            ' caller.
            If objDeviceInfo.DeviceData.Authentication.AuthSetting.TrackMode.TrackType = "OnWithUserAuthentication" Then
                Return True
            Else
                Return False
            End If

        End Function

        ''' <summary>
        ''' Set Enabled Write Button
        ''' </summary>
        ''' <param name="blnEnabled">True/False</param>
        ''' <remarks>Original from VB6 Method</remarks>
        Public Sub SetEnabledWriteButton(ByVal blnEnabled As Boolean)

            ' The button and the menu item are kept in step. Both myWriteButton and myFDeviceView
            ' must be set before this is called.
            myWriteButton.Enabled = blnEnabled
            myFDeviceView.mnuWriteToDevice.Enabled = blnEnabled

        End Sub

        ''' <summary>
        ''' Get Auth Mode Display Expression
        ''' </summary>
        ''' <param name="objAuthSetting">auth setting object</param>
        ''' <returns>String</returns>
        ''' <remarks>Original from VB6 Method</remarks>
        Public Function GetAuthModeDisplayExpression(ByVal objAuthSetting As Device.UserAuth.CAuthSetting) As String

            Select Case objAuthSetting.SimpleAuthenticateMode

                Case Device.UserAuth.CAuthSetting.EAuthModeSimple.None
                    '// None
                    Return CResource.GetResource("AuthModeSimple_None", "", "")

                Case Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackAccount
                    '// Track Account
                    Return CResource.GetResource("AuthModeSimple_TrackAccount", "", "")

                Case Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackPasswordOnly
                    '// Track Password Only
                    Return CResource.GetResource("AuthModeSimple_TrackPasswordOnly", "", "")

                Case Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuth
                    '// User Auth
                    Return CResource.GetResource("AuthModeSimple_UserAuth", "", "")

                Case Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuthAndTrack
                    '// User Auth and Track
                    Return CResource.GetResource("AuthModeSimple_UserAuthAndTrack", "", "")

                ' This mode and any unlisted value have no display resource and show as an empty
                ' string.
                Case Device.UserAuth.CAuthSetting.EAuthModeSimple.MiddleServer
                    Return ""

                Case Else

                    Return ""

            End Select

        End Function

    End Class

End Namespace
