' Defines two XML-serializable settings objects for device user authentication. CServerSetting
' holds the authentication server type, the domain, tree, context and directory strings, and six
' per-function On/Off strings, with a field-by-field Copy and Equals. CAuthSetting groups the
' common, track and user mode parameter objects with an edit flag, and its Copy duplicates those
' objects through their own Copy. The AuthModeType enum is a single view over two flags and a
' string: WhatMyAuthMode derives it from the track and user mode objects, and MyAuthModeType
' writes it back into them. Both are marked XmlIgnore, so only the underlying objects are
' serialized.
Option Explicit On

Imports System.Xml

Namespace UserAuth
    ''' <summary>
    ''' ServerSettingを表すクラス
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectEmPPh10.Device.UserAuth")> _
    Public Class CServerSetting

        '
        'Property of ServerSetting
        '

        Public Property ServerType() As String
            Get
                Return myServerType
            End Get
            Set(ByVal Value As String)
                myServerType = Value
            End Set
        End Property
        ''' <summary>
        ''' New settings name "Active Directory" as the server type, while the domain, tree, context
        ''' and directory strings start empty.
        ''' </summary>
        Private myServerType As String = "Active Directory"

        Public Property NtlmDomain() As String
            Get
                Return myNtlmDomain
            End Get
            Set(ByVal Value As String)
                myNtlmDomain = Value
            End Set
        End Property
        Private myNtlmDomain As String = ""

        Public Property NdsTree() As String
            Get
                Return myNdsTree
            End Get
            Set(ByVal Value As String)
                myNdsTree = Value
            End Set
        End Property
        Private myNdsTree As String = ""

        Public Property NdsContext() As String
            Get
                Return myNdsContext
            End Get
            Set(ByVal Value As String)
                myNdsContext = Value
            End Set
        End Property
        Private myNdsContext As String = ""

        Public Property ActiveDirectory() As String
            Get
                Return myActiveDirectory
            End Get
            Set(ByVal Value As String)
                myActiveDirectory = Value
            End Set
        End Property
        Private myActiveDirectory As String = ""

        Public Property EnableCopy() As String
            Get
                Return myEnableCopy
            End Get
            Set(ByVal Value As String)
                myEnableCopy = Value
            End Set
        End Property
        ''' <summary>
        ''' The six Enable values are kept as strings, starting at "Off", with no conversion in this
        ''' class. Equals compares them with String.Equals, which is ordinal, so "off" and "Off"
        ''' differ.
        ''' </summary>
        Private myEnableCopy As String = "Off"

        Public Property EnableScan() As String
            Get
                Return myEnableScan
            End Get
            Set(ByVal Value As String)
                myEnableScan = Value
            End Set
        End Property
        Private myEnableScan As String = "Off"

        Public Property EnableFaxSend() As String
            Get
                Return myEnableFaxSend
            End Get
            Set(ByVal Value As String)
                myEnableFaxSend = Value
            End Set
        End Property
        Private myEnableFaxSend As String = "Off"

        Public Property EnableBox() As String
            Get
                Return myEnableBox
            End Get
            Set(ByVal Value As String)
                myEnableBox = Value
            End Set
        End Property
        Private myEnableBox As String = "Off"

        Public Property EnablePrint() As String
            Get
                Return myEnablePrint
            End Get
            Set(ByVal Value As String)
                myEnablePrint = Value
            End Set
        End Property
        Private myEnablePrint As String = "Off"

        Public Property EnablePrintSend() As String
            Get
                Return myEnablePrintSend
            End Get
            Set(ByVal Value As String)
                myEnablePrintSend = Value
            End Set
        End Property
        Private myEnablePrintSend As String = "Off"

        ''' <summary>
        ''' Empty Constructor
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()

        End Sub

        Public Function Copy() As CServerSetting
            ' All eleven properties are copied. Each one is a String, so assigning the reference
            ' is enough to make the copy independent.
            Dim objInfo As New CServerSetting
            With objInfo
                .ServerType = Me.ServerType
                .NtlmDomain = Me.NtlmDomain
                .NdsTree = Me.NdsTree
                .NdsContext = Me.NdsContext
                .ActiveDirectory = Me.ActiveDirectory
                .EnableCopy = Me.EnableCopy
                .EnableScan = Me.EnableScan
                .EnableFaxSend = Me.EnableFaxSend
                .EnableBox = Me.EnableBox
                .EnablePrint = Me.EnablePrint
                .EnablePrintSend = Me.EnablePrintSend
            End With
            Return objInfo
        End Function

        Public Overloads Function Equals(ByVal objInfo As CServerSetting) As Boolean
            ' objInfo must not be Nothing, and neither may any string property of this instance,
            ' or the With block or String.Equals throws NullReferenceException. The first
            ' difference returns False.
            With objInfo
                If Not Me.ServerType.Equals(.ServerType) Then Return False
                If Not Me.NtlmDomain.Equals(.NtlmDomain) Then Return False
                If Not Me.NdsTree.Equals(.NdsTree) Then Return False
                If Not Me.NdsContext.Equals(.NdsContext) Then Return False
                If Not Me.ActiveDirectory.Equals(.ActiveDirectory) Then Return False
                If Not Me.EnableCopy.Equals(.EnableCopy) Then Return False
                If Not Me.EnableScan.Equals(.EnableScan) Then Return False
                If Not Me.EnableFaxSend.Equals(.EnableFaxSend) Then Return False
                If Not Me.EnableBox.Equals(.EnableBox) Then Return False
                If Not Me.EnablePrint.Equals(.EnablePrint) Then Return False
                If Not Me.EnablePrintSend.Equals(.EnablePrintSend) Then Return False
            End With
            Return True
        End Function

    End Class

    ''' <summary>
    ''' Class Name : CAuthSetting
    ''' Function   : AuthSettingを表すクラス
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectEmPPh10.Device.UserAuth")> _
    Public Class CAuthSetting

#Region " Property "

        Public Property CommonMode() As DataObjectEmPPh10.Device.UserAuth.Parameter.CCommonMode
            Get
                Return myCommonMode
            End Get
            Set(ByVal Value As DataObjectEmPPh10.Device.UserAuth.Parameter.CCommonMode)
                myCommonMode = Value
            End Set
        End Property
        ''' <summary>
        ''' Each instance creates its own parameter objects. The setters store the given reference,
        ''' so assigning one from another CAuthSetting makes both share it.
        ''' </summary>
        Private myCommonMode As New DataObjectEmPPh10.Device.UserAuth.Parameter.CCommonMode

        Public Property TrackMode() As DataObjectEmPPh10.Device.UserAuth.Parameter.CTrackMode
            Get
                Return myTrackMode
            End Get
            Set(ByVal Value As DataObjectEmPPh10.Device.UserAuth.Parameter.CTrackMode)
                myTrackMode = Value
            End Set
        End Property
        Private myTrackMode As New DataObjectEmPPh10.Device.UserAuth.Parameter.CTrackMode

        Public Property UserMode() As DataObjectEmPPh10.Device.UserAuth.Parameter.CUserMode
            Get
                Return myUserMode
            End Get
            Set(ByVal Value As DataObjectEmPPh10.Device.UserAuth.Parameter.CUserMode)
                myUserMode = Value
            End Set
        End Property
        Private myUserMode As New DataObjectEmPPh10.Device.UserAuth.Parameter.CUserMode

        '編集フラグ
        Public Property EditFlag() As DataObjectEmPPh10.Device.Common.CEnumDefine.EEditFlag
            Get
                Return myEditFlag
            End Get
            Set(ByVal Value As DataObjectEmPPh10.Device.Common.CEnumDefine.EEditFlag)
                ' Setting this changes what IsError and IsEdited return. Copy carries it over, but
                ' Equals ignores it.
                myEditFlag = Value
            End Set
        End Property
        ''' <summary>
        ''' Starts as Registered, unlike CUserInfo, which starts as NotRegistered, so a new
        ''' CAuthSetting is neither an error nor edited.
        ''' </summary>
        Private myEditFlag As DataObjectEmPPh10.Device.Common.CEnumDefine.EEditFlag = DataObjectEmPPh10.Device.Common.CEnumDefine.EEditFlag.Registered

#End Region

        Public Sub New()

        End Sub

        Public Function Copy() As CAuthSetting
            Dim objInfo As New CAuthSetting
            With objInfo
                ' The three parameter objects go through their own Copy so that the copy's modes
                ' can change without touching this instance. EditFlag is copied as a value.
                .CommonMode = Me.CommonMode.Copy
                .TrackMode = Me.TrackMode.Copy
                .UserMode = Me.UserMode.Copy
                .EditFlag = Me.EditFlag
            End With
            Return objInfo
        End Function

        Public Overloads Function Equals(ByVal objInfo As CAuthSetting) As Boolean
            ' Only the three parameter objects are compared; EditFlag is not, and objInfo must not
            ' be Nothing.
            With objInfo
                If Not Me.CommonMode.Equals(.CommonMode) Then Return False
                If Not Me.TrackMode.Equals(.TrackMode) Then Return False
                If Not Me.UserMode.Equals(.UserMode) Then Return False
            End With
            Return True
        End Function

#Region " 認証セット(Enum使用版) "
        ''' <summary>
        ''' 認証モード:Enum
        ''' </summary>
        ''' <remarks></remarks>
        Public Enum AuthModeType
            ''' <summary>
            ''' None is the first member and so is the enum's default value, 0.
            ''' </summary>
            None
            UserOnly
            TrackNameAndPassword
            TrackPasswordOnly
            UserWithTrackNameAndPassword
            UserWithTrackPasswordOnly
        End Enum

        ''' <summary>
        ''' Derived only. XmlIgnore keeps it out of XML because its result comes wholly from the
        ''' mode objects.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public ReadOnly Property WhatMyAuthMode() As CAuthSetting.AuthModeType
            Get
                ' With the track flag off, the result depends on the user flag alone and AuthType
                ' is not read. Example: track on, user off and AuthType "Pass" gives
                ' TrackPasswordOnly; track on, user on and "Name&Pass" gives
                ' UserWithTrackNameAndPassword.
                If Me.myTrackMode.IsDoTrackSetting = False Then
                    If Me.myUserMode.IsDoUserSetting = False Then
                        Return AuthModeType.None
                    Else
                        Return AuthModeType.UserOnly
                    End If
                Else
                    If Me.myUserMode.IsDoUserSetting = False Then
                        ' Only the strings "Name&Pass" and "Pass" are recognised; any other
                        ' AuthType leaves the Select without a return.
                        Select Case Me.myTrackMode.AuthType
                            Case "Name&Pass"
                                Return AuthModeType.TrackNameAndPassword
                            Case "Pass"
                                Return AuthModeType.TrackPasswordOnly
                        End Select
                    Else
                        Select Case Me.myTrackMode.AuthType
                            Case "Name&Pass"
                                Return AuthModeType.UserWithTrackNameAndPassword
                            Case "Pass"
                                Return AuthModeType.UserWithTrackPasswordOnly
                        End Select
                    End If
                    ' Reached when tracking is on but AuthType matches neither string, so such a
                    ' setting reads as None even though the track flag is still set.
                    Return AuthModeType.None
                End If
            End Get
        End Property

        ''' <summary>
        ''' Write-only companion to WhatMyAuthMode, also excluded from XML. It has no getter, so the
        ''' mode must be read through WhatMyAuthMode.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public WriteOnly Property MyAuthModeType() As CAuthSetting.AuthModeType
            Set(ByVal Value As CAuthSetting.AuthModeType)
                ' Each of the six members sets both flags, so any member written here reads back
                ' unchanged from WhatMyAuthMode. None and UserOnly leave AuthType as it was, and a
                ' value outside the enum matches no Case and changes nothing.
                Select Case Value
                    Case AuthModeType.None
                        Me.myTrackMode.IsDoTrackSetting = False
                        Me.myUserMode.IsDoUserSetting = False
                    Case AuthModeType.TrackNameAndPassword
                        Me.myTrackMode.IsDoTrackSetting = True
                        Me.myTrackMode.AuthType = "Name&Pass"
                        Me.myUserMode.IsDoUserSetting = False
                    Case AuthModeType.TrackPasswordOnly
                        Me.myTrackMode.IsDoTrackSetting = True
                        Me.myTrackMode.AuthType = "Pass"
                        Me.myUserMode.IsDoUserSetting = False
                    Case AuthModeType.UserOnly
                        Me.myTrackMode.IsDoTrackSetting = False
                        Me.myUserMode.IsDoUserSetting = True
                    Case AuthModeType.UserWithTrackNameAndPassword
                        Me.myTrackMode.IsDoTrackSetting = True
                        Me.myTrackMode.AuthType = "Name&Pass"
                        Me.myUserMode.IsDoUserSetting = True
                    Case AuthModeType.UserWithTrackPasswordOnly
                        Me.myTrackMode.IsDoTrackSetting = True
                        Me.myTrackMode.AuthType = "Pass"
                        Me.myUserMode.IsDoUserSetting = True
                End Select
            End Set
        End Property

#End Region

#Region " 汎用関数 "

        Public Function IsError() As Boolean
            ' Same error group as CUserInfo.IsError: OnError and OnErrorDuplicate.
            Select Case myEditFlag
                Case DataObjectEmPPh10.Device.Common.CEnumDefine.EEditFlag.OnError, DataObjectEmPPh10.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        Public Function IsEdited() As Boolean
            Select Case myEditFlag
                ' Narrower than CUserInfo.IsEdited: only Modified counts, so Appended or Deleted
                ' return False here.
                Case DataObjectEmPPh10.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return True
                Case Else
                    Return False
            End Select
        End Function

#End Region

    End Class
End Namespace
