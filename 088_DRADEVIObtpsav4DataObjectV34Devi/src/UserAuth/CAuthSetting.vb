' Holds a device's user-authentication settings as XML-serializable objects. CAuthSetting groups
' an edit flag with common, authentication, tracking and public-user sub-settings.
' CMiddleServerInf groups a language, a list of middle-server controls and the screen information
' kept in CScreenInf. Each class offers Copy, which rebuilds every part through that part's own
' Copy, and a typed Equals that checks the parts in a fixed order and stops at the first mismatch.
' CAuthSetting derives all its XmlIgnore'd mode properties and both comparison methods from two
' strings, AuthMode.AuthType and TrackMode.TrackType, and the TrackWithAuthentication setter
' writes TrackType back.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter

Namespace UserAuth
    ''' <summary>
    ''' Serialized under the XML type name "AuthSetting". The derived properties below are marked
    ''' XmlIgnore, so only the edit flag and the four sub-settings travel through XML.
    ''' </summary>
    <XmlType("AuthSetting")> _
    Public Class CAuthSetting

#Region "public property"

        'EditFlag
        Private myEditFlag As CEnumDefine.EEditFlag = CEnumDefine.EEditFlag.Registered
        ''' <summary>
        ''' Defaults to Registered. IsError and IsEdited read the backing field directly, so they
        ''' always agree with this property.
        ''' </summary>
        Public Property EditFlag() As CEnumDefine.EEditFlag
            Get
                Return myEditFlag
            End Get
            Set(ByVal Value As CEnumDefine.EEditFlag)
                myEditFlag = Value
            End Set
        End Property

        ''' <summary>
        ''' Each sub-setting starts as a new instance, so Copy, Equals and the derived properties
        ''' can dereference it unless a caller assigns Nothing through the setter.
        ''' </summary>
        Private myCommonMode As New CCommonMode
        Public Property CommonMode() As CCommonMode
            Get
                Return myCommonMode
            End Get
            Set(ByVal Value As CCommonMode)
                myCommonMode = Value
            End Set
        End Property

        Private myAuthMode As New CAuthMode
        Public Property AuthMode() As CAuthMode
            Get
                Return myAuthMode
            End Get
            Set(ByVal Value As CAuthMode)
                myAuthMode = Value
            End Set
        End Property

        Private myTrackMode As New CTrackMode
        Public Property TrackMode() As CTrackMode
            Get
                Return myTrackMode
            End Get
            Set(ByVal Value As CTrackMode)
                myTrackMode = Value
            End Set
        End Property

        Private myPublicUserSetting As New CAuthUserSetting
        Public Property PublicUserSetting() As CAuthUserSetting
            Get
                Return myPublicUserSetting
            End Get
            Set(ByVal Value As CAuthUserSetting)
                myPublicUserSetting = Value
            End Set
        End Property

#End Region

#Region "method"

        ''' <summary>
        ''' The method to copy member of this.
        ''' </summary>
        ''' <returns>return value has copied member</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CAuthSetting
            ' Temp is built with its own fresh sub-objects, which the With block then replaces one
            ' by one.
            Dim Temp As New CAuthSetting()

            With Temp
                .EditFlag = Me.EditFlag
                ' Each part goes through its own Copy instead of taking this instance's reference,
                ' so later edits to the copy's parts are not made through the source's objects.
                .CommonMode = Me.CommonMode.Copy()
                .AuthMode = Me.AuthMode.Copy()
                .TrackMode = Me.TrackMode.Copy()
                .PublicUserSetting = Me.PublicUserSetting.Copy()
            End With

            Return Temp
        End Function

        ''' <summary>
        ''' The method to difference member of argument and this.
        ''' </summary>
        ''' <returns>true:equal member of argument and this
        '''          false:deferent member of argument and this</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CAuthSetting) As Boolean
            ' EditFlag is not compared, so two settings that differ only in edit state count as
            ' equal. Copy, by contrast, does carry EditFlag over.
            Dim objAuth As CAuthSetting = CType(objInfo, CAuthSetting)
            If Me.CommonMode.Equals(objAuth.CommonMode) = False Then
                Equals = False
                Exit Function
            End If
            If Me.AuthMode.Equals(objAuth.AuthMode) = False Then
                Equals = False
                Exit Function
            End If
            If Me.TrackMode.Equals(objAuth.TrackMode) = False Then
                Equals = False
                Exit Function
            End If
            If Me.PublicUserSetting.Equals(objAuth.PublicUserSetting) = False Then
                Equals = False
                Exit Function
            End If
            objAuth = Nothing

            ' Reached only when all four sub-settings matched.
            Equals = True
        End Function


        ''' <summary>
        ''' Utility
        ''' </summary>
        ''' <value>value must be "True" or "False"</value>
        ''' <returns>"True" or "False"</returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property TrackWithAuthentication() As String
            Get
                ' A "None" AuthType forces "False" whatever the track type is. Otherwise the
                ' result is "True" only for TrackType "OnWithUserAuthentication", so Device with
                ' AccountPassword gives "False".
                If Me.AuthMode.AuthType.Equals("None") Then
                    Return Boolean.FalseString
                ElseIf Me.TrackMode.TrackType.Equals("OnWithUserAuthentication") Then
                    Return Boolean.TrueString
                Else
                    Return Boolean.FalseString
                End If
            End Get
            Set(ByVal value As String)
                ' With no authentication, or with track type "None" or "Password", the value is
                ' ignored. Otherwise it toggles TrackType between the two account modes; for
                ' example, Server with AccountPassword and value "True" becomes
                ' OnWithUserAuthentication. Convert.ToBoolean throws FormatException for text
                ' other than "True" or "False".
                If Me.AuthMode.AuthType.Equals("None") Then
                    ' Nothing
                ElseIf Me.TrackMode.TrackType.Equals("None") OrElse Me.TrackMode.TrackType.Equals("Password") Then
                    ' Nothing
                ElseIf Convert.ToBoolean(value) Then
                    Me.TrackMode.TrackType = "OnWithUserAuthentication"
                Else
                    Me.TrackMode.TrackType = "AccountPassword"
                End If
            End Set
        End Property

        ''' <summary>
        ''' Utility
        ''' </summary>
        ''' <returns>true, false</returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public ReadOnly Property IsTrackWithAuthentication() As Boolean
            Get
                ' CBool parses the "True" or "False" string that the getter above returns.
                Return CBool(Me.TrackWithAuthentication)
            End Get
        End Property

        '2010/11/26 在庫No.182,183対応 Start
        Public Enum EAuthMode
            ''' <summary>
            ''' Numbered from 0 upward in declaration order. ErrorMode marks any AuthType and
            ''' TrackType pair that AuthenticateMode does not map.
            ''' </summary>
            None = 0
            Device
            Server
            DeviceTrack
            DeviceTrackWith
            ServerTrack
            ServerTrackWith
            TrackAccount
            TrackPasswordOnly
            MiddleServer
            ErrorMode
        End Enum

        <XmlIgnore()> _
        Public ReadOnly Property AuthenticateMode() As EAuthMode
            Get
                ' This is a two-level exact, case-sensitive match, first on AuthType and then on
                ' TrackType. Device with OnWithUserAuthentication gives DeviceTrackWith. None with
                ' OnWithUserAuthentication gives ErrorMode, because under "None" only None,
                ' AccountPassword and Password are accepted. Device with Password also gives
                ' ErrorMode.
                Select Case Me.AuthMode.AuthType
                    Case "None"

                        Select Case Me.TrackMode.TrackType
                            Case "None"
                                Return EAuthMode.None
                            Case "AccountPassword"
                                Return EAuthMode.TrackAccount
                            Case "Password"
                                Return EAuthMode.TrackPasswordOnly
                            Case Else
                                Return EAuthMode.ErrorMode
                        End Select

                    Case "Device"
                        Select Case Me.TrackMode.TrackType
                            Case "None"
                                Return EAuthMode.Device
                            Case "AccountPassword"
                                Return EAuthMode.DeviceTrack
                            Case "OnWithUserAuthentication"
                                Return EAuthMode.DeviceTrackWith
                            Case Else
                                Return EAuthMode.ErrorMode
                        End Select

                    Case "Server"
                        Select Case Me.TrackMode.TrackType
                            Case "None"
                                Return EAuthMode.Server
                            Case "AccountPassword"
                                Return EAuthMode.ServerTrack
                            Case "OnWithUserAuthentication"
                                Return EAuthMode.ServerTrackWith
                            Case Else
                                Return EAuthMode.ErrorMode
                        End Select

                    Case "MiddleServer"

                        ' MiddleServer is chosen from AuthType alone; TrackType is not examined.
                        Return EAuthMode.MiddleServer

                    Case Else
                        Return EAuthMode.ErrorMode
                End Select
            End Get
        End Property
        '2010/11/26 在庫No.182,183対応 End

        '2012/03/13 NG No.47 Start
        Public Enum ETrackModeSimple
            None
            Account
            Password
        End Enum

        <XmlIgnore()> _
        Public ReadOnly Property SimpleTrackMode() As ETrackModeSimple
            Get
                ' The tracking mode is derived from SimpleAuthenticateMode rather than from the
                ' raw strings. EAuthModeSimple.MiddleServer has no case here, so for it the getter
                ' ends without a Return and yields the enum default, None.
                Select Case Me.SimpleAuthenticateMode
                    Case EAuthModeSimple.ErrorMode
                        Return ETrackModeSimple.None
                    Case EAuthModeSimple.None
                        Return ETrackModeSimple.None
                    Case EAuthModeSimple.TrackAccount
                        Return ETrackModeSimple.Account
                    Case EAuthModeSimple.TrackPasswordOnly
                        Return ETrackModeSimple.Password
                    Case EAuthModeSimple.UserAuth
                        Return ETrackModeSimple.None
                    ' Both AccountPassword and OnWithUserAuthentication collapse into
                    ' UserAuthAndTrack upstream, so both report Account here.
                    Case EAuthModeSimple.UserAuthAndTrack
                        Return ETrackModeSimple.Account
                End Select
            End Get
        End Property
        '2012/03/13 NG No.47 End

        '2012/09/12 No.69 Start
        Public Enum EAuthModeSimple
            None
            UserAuth
            UserAuthAndTrack
            TrackAccount
            TrackPasswordOnly
            MiddleServer
            ErrorMode
        End Enum

        <XmlIgnore()> _
        Public ReadOnly Property SimpleAuthenticateMode() As EAuthModeSimple
            Get
                ' The same mapping as AuthenticateMode, except that Device and Server merge.
                ' Server with AccountPassword and Device with OnWithUserAuthentication both give
                ' UserAuthAndTrack, while Device or Server with track None gives UserAuth.
                Select Case Me.AuthMode.AuthType
                    Case "None"

                        Select Case Me.TrackMode.TrackType
                            Case "None"
                                Return EAuthModeSimple.None
                            Case "AccountPassword"
                                Return EAuthModeSimple.TrackAccount
                            Case "Password"
                                Return EAuthModeSimple.TrackPasswordOnly
                            Case Else
                                Return EAuthModeSimple.ErrorMode
                        End Select

                    Case "Device"
                        Select Case Me.TrackMode.TrackType
                            Case "None"
                                Return EAuthModeSimple.UserAuth
                            Case "AccountPassword"
                                Return EAuthModeSimple.UserAuthAndTrack
                            Case "OnWithUserAuthentication"
                                Return EAuthModeSimple.UserAuthAndTrack
                            Case Else
                                Return EAuthModeSimple.ErrorMode
                        End Select

                    Case "Server"
                        Select Case Me.TrackMode.TrackType
                            Case "None"
                                Return EAuthModeSimple.UserAuth
                            Case "AccountPassword"
                                Return EAuthModeSimple.UserAuthAndTrack
                            Case "OnWithUserAuthentication"
                                Return EAuthModeSimple.UserAuthAndTrack
                            Case Else
                                Return EAuthModeSimple.ErrorMode
                        End Select

                    Case "MiddleServer"

                        Return EAuthModeSimple.MiddleServer

                    Case Else
                        Return EAuthModeSimple.ErrorMode
                End Select
            End Get
        End Property

        ''' <summary>
        ''' 認証モードの比較
        ''' </summary>
        ''' <returns>true, false</returns>
        ''' <remarks></remarks>
        Public Function IsSameAuthMode(ByVal target As CAuthSetting) As Boolean
            ' True when both strings match exactly. Failing that, it is also True when both sides
            ' use account tracking (AccountPassword or OnWithUserAuthentication) under an
            ' authentication other than None. For example, Device with AccountPassword against
            ' Server with OnWithUserAuthentication returns True.
            If Me.AuthMode.AuthType.Equals(target.AuthMode.AuthType) AndAlso _
                Me.TrackMode.TrackType.Equals(target.TrackMode.TrackType) Then
                Return True

            ElseIf Me.AuthMode.AuthType.Equals("None") = False And Not (Me.AuthMode.AuthType.Equals("MiddleServer")) Then
                ' The MiddleServer exclusion is tested only on this instance, not on target. So
                ' this Device with AccountPassword against a target MiddleServer with
                ' AccountPassword returns True, but with the two swapped it returns False.
                If Me.TrackMode.TrackType.Equals("AccountPassword") OrElse Me.TrackMode.TrackType.Equals("OnWithUserAuthentication") Then
                    If target.AuthMode.AuthType.Equals("None") = False Then
                        ' Reaching here also requires that target's AuthType is not "None",
                        ' mirroring the check made on this instance.
                        If target.TrackMode.TrackType.Equals("AccountPassword") OrElse target.TrackMode.TrackType.Equals("OnWithUserAuthentication") Then
                            Return True
                        End If
                    End If

                End If
            End If

            Return False
        End Function
        ''' <summary>
        ''' 認証モードの比較（UIからの要件）
        ''' </summary>
        ''' <param name="target"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsSameAuthModeForDetailWrite(ByVal target As CAuthSetting) As Boolean
            ' This is looser than IsSameAuthMode. Device with None against Server with None both
            ' map to UserAuth and return True here, but IsSameAuthMode returns False for that
            ' pair. Two unmapped pairs both map to ErrorMode and also compare as equal here.
            If Me.SimpleAuthenticateMode = target.SimpleAuthenticateMode Then
                Return True
            End If

            Return False
        End Function
        '2012/09/12 No.69 End
#End Region

        Public Function IsError() As Boolean
            ' Both error states count, whether plain or caused by a duplicate.
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.OnError, CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        Public Function IsEdited() As Boolean
            ' Only Modified counts as edited here; the other edit states return False.
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.Modified
                    Return True
                Case Else
                    Return False
            End Select
        End Function

    End Class

    '=====================================================================
    '2010/11/22 NT2560 経理のミドルサーバー対応 Start
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV34.Device.UserAuth")> Public Class CMiddleServerInf

#Region " Property Definition "
        '2010/11/15 検索バー対応 Start
        Private myLanguage As String = ""
        ''' <summary>
        ''' Starts as an empty string so that Equals can call Language.Equals without a null check,
        ''' unless a caller sets it to Nothing.
        ''' </summary>
        Public Property Language() As String
            Get
                Return myLanguage
            End Get
            Set(ByVal Value As String)
                myLanguage = Value
            End Set
        End Property
        '2010/11/15 検索バー対応 End
        'MiddleServerList
        Private myMiddleServerList As New CMiddleServerList
        ''' <summary>
        ''' A new empty list exists from construction, so Copy and Equals can rely on it unless it
        ''' is replaced with Nothing.
        ''' </summary>
        Public Property MiddleServerList() As CMiddleServerList
            Get
                Return myMiddleServerList
            End Get
            Set(ByVal Value As CMiddleServerList)
                myMiddleServerList = Value
            End Set
        End Property
        'ScreenInf
        Private myScreenInf As New CScreenInf
        ''' <summary>
        ''' Screenの設定情報
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ScreenInf() As CScreenInf
            Get
                Return myScreenInf
            End Get
            Set(ByVal value As CScreenInf)
                myScreenInf = value
            End Set
        End Property
#End Region

#Region " Method Definition "
        ''' <summary>
        ''' Language is a string and is assigned as is, while the list and the screen info are
        ''' rebuilt through their own Copy methods.
        ''' </summary>
        Public Function Copy() As CMiddleServerInf
            Dim temp As New CMiddleServerInf
            With temp
                '2010/11/15 検索バー対応 Start
                .Language = Me.Language
                '2010/11/15 検索バー対応 End
                .MiddleServerList = Me.MiddleServerList.Copy
                .ScreenInf = Me.ScreenInf.Copy

            End With
            Return temp
        End Function

        ''' <summary>
        ''' The checks run in order: Language with case-sensitive String.Equals, then the server
        ''' list element by element, then the screen info. The first mismatch returns False.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CMiddleServerInf) As Boolean
            Dim objParent As CMiddleServerInf
            objParent = CType(objInfo, CMiddleServerInf)
            '2010/11/15 検索バー対応 Start
            If Language.Equals(objParent.Language) = False Then
                Return False
            End If
            '2010/11/15 検索バー対応 End
            If MiddleServerList.Equals(objParent.MiddleServerList) = False Then
                Return False
            End If
            If ScreenInf.Equals(objParent.ScreenInf) = False Then
                Return False
            End If

            objParent = Nothing

            Return True
        End Function
#End Region
    End Class
    ''' <summary>
    ''' A typed wrapper over CollectionBase: every member forwards to the inherited List, and the
    ''' indexer casts elements back to CMiddleServerControl.
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV34.Device.UserAuth")> Public Class CMiddleServerList
        Inherits System.Collections.CollectionBase

#Region " Method Definition "
        Default Public Property Item(ByVal index As Integer) As Parameter.CMiddleServerControl
            Get
                Return CType(List(index), Parameter.CMiddleServerControl)
            End Get
            Set(ByVal value As Parameter.CMiddleServerControl)
                List(index) = value
            End Set
        End Property

        ''' <summary>
        ''' Returns the zero-based position at which List.Add placed the value.
        ''' </summary>
        Public Function Add(ByVal value As Parameter.CMiddleServerControl) As Integer
            Return List.Add(value)
        End Function
        Public Function IndexOf(ByVal value As Parameter.CMiddleServerControl) As Integer
            Return List.IndexOf(value)
        End Function
        Public Sub Insert(ByVal index As Integer, ByVal value As Parameter.CMiddleServerControl)
            List.Insert(index, value)
        End Sub
        ''' <summary>
        ''' CollectionBase's List.Remove throws ArgumentException when the value is not in the
        ''' collection.
        ''' </summary>
        Public Sub Remove(ByVal value As Parameter.CMiddleServerControl)
            List.Remove(value)
        End Sub
        Public Function Contains(ByVal value As Parameter.CMiddleServerControl) As Boolean
            Return List.Contains(value)
        End Function

        ''' <summary>
        ''' Copies each element in index order through its own Copy, so the order is kept; an empty
        ''' list yields an empty list.
        ''' </summary>
        Public Function Copy() As CMiddleServerList
            Dim temp As New CMiddleServerList
            Dim i As Integer
            For i = 0 To Me.Count - 1
                temp.Add(Me.Item(i).Copy)
            Next
            Return temp
        End Function

        ''' <summary>
        ''' Returns False for Nothing or a different count, then compares element by element at the
        ''' same index. The same elements in a different order therefore compare as unequal.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CMiddleServerList) As Boolean
            If objInfo Is Nothing Then
                Return False
            ElseIf objInfo.Count <> Me.Count Then
                Return False
            End If
            Dim i As Integer
            For i = 0 To Me.Count - 1
                ' Calls the argument's element's Equals with this list's element, so the
                ' comparison rule is whatever CMiddleServerControl.Equals defines.
                If objInfo.Item(i).Equals(Me.Item(i)) = False Then
                    Return False
                End If
            Next
            Return True
        End Function
#End Region
    End Class

    ''' <summary>
    '''  Screen情報の保持クラス
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV34.Device.UserAuth")> Public Class CScreenInf
        ''' <summary>
        ''' Screen.xmlのScreenのID
        ''' </summary>
        ''' <remarks></remarks>
        Private myID As String = ""
        ''' <summary>
        ''' The string fields start as empty strings, which lets Equals call ID.Equals,
        ''' Message.Equals and Type.Equals without a null check.
        ''' </summary>
        Public Property ID() As String
            Get
                Return myID
            End Get
            Set(ByVal value As String)
                myID = value
            End Set
        End Property

        ''' <summary>
        '''  Screen.xmlのScreenのMessage
        ''' </summary>
        ''' <remarks></remarks>
        Private myMessage As String = ""
        Public Property Message() As String
            Get
                Return myMessage
            End Get
            Set(ByVal value As String)
                myMessage = value
            End Set
        End Property

        ''' <summary>
        '''  Screen.xmlのScreenのType
        ''' </summary>
        ''' <remarks></remarks>
        Private myType As String = ""
        Public Property Type() As String
            Get
                Return myType
            End Get
            Set(ByVal value As String)
                myType = value
            End Set
        End Property

        ''' <summary>
        ''' Linkbutton情報の一覧
        ''' </summary>
        ''' <remarks></remarks>
        Private myLinkButtonList As New Parameter.CLinkButtonList
        ''' <summary>
        ''' Created eagerly so that Copy and Equals can call into it directly.
        ''' </summary>
        Public Property LinkButtonList() As Parameter.CLinkButtonList
            Get
                Return myLinkButtonList
            End Get
            Set(ByVal value As Parameter.CLinkButtonList)
                myLinkButtonList = value
            End Set
        End Property

        ''' <summary>
        ''' 認証方式（Combobox含む情報)
        ''' </summary>
        ''' <remarks></remarks>
        Private myAutheintication As New Parameter.CMiddleServerAuthentication
        ''' <summary>
        ''' Created eagerly for the same reason. The member name is used exactly as spelled in Copy
        ''' and Equals.
        ''' </summary>
        Public Property Autheintication() As Parameter.CMiddleServerAuthentication
            Get
                Return myAutheintication
            End Get
            Set(ByVal value As Parameter.CMiddleServerAuthentication)
                myAutheintication = value
            End Set
        End Property

        ''' <summary>
        ''' インスタンスからインスタンスの作成
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CScreenInf
            ' The strings are assigned directly, and the two nested parts are rebuilt through
            ' their own Copy methods.
            Dim Temp As New CScreenInf() 'Return値
            With Temp
                .ID = Me.ID
                .Message = Me.Message
                .Type = Me.Type
                .LinkButtonList = Me.LinkButtonList.Copy
                .Autheintication = Me.Autheintication.Copy

            End With
            Return Temp
        End Function
        ''' <summary>
        ''' 比較
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CScreenInf) As Boolean
            Dim objParent As CScreenInf
            objParent = CType(objInfo, CScreenInf)

            ' The three strings are compared with case-sensitive String.Equals before the nested
            ' list and the authentication part, and the first mismatch returns False.
            If Me.ID.Equals(objParent.ID) = False Then
                Return False
            End If
            If Me.Message.Equals(objParent.Message) = False Then
                Return False
            End If
            If Me.Type.Equals(objParent.Type) = False Then
                Return False
            End If
            If Me.LinkButtonList.Equals(objParent.LinkButtonList) = False Then
                Return False
            End If
            If Me.Autheintication.Equals(objParent.Autheintication) = False Then
                Return False
            End If

            objParent = Nothing
            Return True
        End Function
    End Class
    '2010/11/22 NT2560 経理のミドルサーバー対応 End
    '=====================================================================

End Namespace
