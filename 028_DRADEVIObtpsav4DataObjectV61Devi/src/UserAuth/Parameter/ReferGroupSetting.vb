' Holds a user's reference permissions as XML-serializable settings: a group part (an On/Off
' switch plus a group list), a level part (an On/Off switch plus a level threshold), a container
' that combines both, and a per-group entry with a number and an On/Off flag. Each switch is
' stored as the text "On" or "Off" for serialization, with an XmlIgnore Boolean view over it. Copy
' builds a fresh instance and fills it member by member. Equals compares member by member and
' stops at the first difference. SetDefault resets values in place without replacing child
' objects.
Imports System.Xml.Serialization

Namespace UserAuth.Parameter
    ''' <summary>
    ''' XmlType gives the serialized type the name ReferGroupSetting instead of the class name.
    ''' </summary>
    <XmlType("ReferGroupSetting")> _
        Public Class CUserReferGroupSetting
        ''' <summary>
        ''' Group参照設定件数の最大値
        ''' </summary>
        Public Const MAX_COUNT As Integer = 20

        ''' <summary>
        ''' Group参照する場合On設定
        ''' </summary>
        Private myEnableReferGroup As String
        ''' <summary>
        ''' Group参照する場合On設定
        ''' </summary>
        Public Property EnableReferGroup() As String
            Get
                Return Me.myEnableReferGroup
            End Get
            Set(ByVal Value As String)
                Me.myEnableReferGroup = Value
            End Set
        End Property

        ''' <summary>
        ''' Group参照設定一覧
        ''' </summary>
        Private myReferGroupList As CUserReferGroupCollection
        ''' <summary>
        ''' Group参照設定一覧
        ''' </summary>
        Public Property ReferGroupList() As CUserReferGroupCollection
            Get
                Return Me.myReferGroupList
            End Get
            Set(ByVal Value As CUserReferGroupCollection)
                Me.myReferGroupList = Value
            End Set
        End Property

        Public Sub New()
            ' A new instance starts disabled and owns its own list object, which Copy, Equals and
            ' SetDefault call into directly.
            Me.myEnableReferGroup = "Off"
            Me.myReferGroupList = New CUserReferGroupCollection()
        End Sub

        Public Function Copy() As CUserReferGroupSetting
            Dim _copy As New CUserReferGroupSetting()
            With _copy
                .EnableReferGroup = Me.EnableReferGroup
                ' The switch string can be shared because strings are immutable; the list goes
                ' through the collection's own Copy instead of being assigned as a reference.
                .ReferGroupList = Me.ReferGroupList.Copy()
            End With
            Return _copy
        End Function

        Public Overloads Function Equals(ByVal objInfo As CUserReferGroupSetting) As Boolean
            With objInfo
                ' String.Equals is case-sensitive and ordinal, so "on" and "On" differ here even
                ' though IsEnableReferGroup reads both as enabled; objInfo must not be Nothing.
                If Not Me.EnableReferGroup.Equals(.EnableReferGroup) Then
                    Return False
                End If
                If Not Me.ReferGroupList.Equals(.ReferGroupList) Then
                    Return False
                End If
            End With
            Return True
        End Function

        Public Sub SetDefault()
            Me.myEnableReferGroup = "Off"
            ' The list is reset through its own SetDefault rather than replaced, so callers
            ' already holding the ReferGroupList reference see the reset.
            Me.myReferGroupList.SetDefault()
        End Sub

        ''' <summary>
        ''' Group参照設定を行う場合にtrue
        ''' </summary>
        <XmlIgnore()> Public Property IsEnableReferGroup() As Boolean
            Get
                ' Only the exact text "Off" counts as disabled; "On", "off", "" and any other
                ' value read as enabled. In VB, Nothing compares equal to "", so Nothing also
                ' reads as enabled.
                If Me.myEnableReferGroup = "Off" Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal Value As Boolean)
                ' The setter always writes exactly "On" or "Off", and that text is what gets
                ' serialized through EnableReferGroup.
                If Value Then
                    Me.myEnableReferGroup = "On"
                Else
                    Me.myEnableReferGroup = "Off"
                End If
            End Set
        End Property
    End Class

    ''' <summary>
    ''' XmlType gives the serialized type the name ReferLevelSetting.
    ''' </summary>
    <XmlType("ReferLevelSetting")> _
        Public Class CUserReferLevelSetting
        ''' <summary>
        ''' Level参照を行う場合On
        ''' </summary>
        Private myEnableReferLevel As String
        ''' <summary>
        ''' Level参照を行う場合On
        ''' </summary>
        Public Property EnableReferLevel() As String
            Get
                Return Me.myEnableReferLevel
            End Get
            Set(ByVal Value As String)
                Me.myEnableReferLevel = Value
            End Set
        End Property

        ''' <summary>
        ''' 認証ユーザのLevelがこの値以上のLevelを持つユーザに対して参照を許可する場合に指定
        ''' </summary>
        Private myReferLevel As String
        ''' <summary>
        ''' 認証ユーザのLevelがこの値以上のLevelを持つユーザに対して参照を許可する場合に指定
        ''' </summary>
        Public Property ReferLevel() As String
            Get
                Return Me.myReferLevel
            End Get
            Set(ByVal Value As String)
                Me.myReferLevel = Value
            End Set
        End Property

        Public Sub New()
            ' A new instance has level reference on, while SetDefault switches it off, so a fresh
            ' instance and a reset one are not Equal.
            Me.myEnableReferLevel = "On"
            ' The threshold is kept as text; "0" is the starting value both here and in
            ' SetDefault.
            Me.myReferLevel = "0"
        End Sub

        Public Function Copy() As CUserReferLevelSetting
            Dim _copy As New CUserReferLevelSetting()
            With _copy
                .EnableReferLevel = Me.EnableReferLevel
                .ReferLevel = Me.ReferLevel
            End With
            Return _copy
        End Function

        Public Overloads Function Equals(ByVal objInfo As CUserReferLevelSetting) As Boolean
            With objInfo
                If Not Me.EnableReferLevel.Equals(.EnableReferLevel) Then
                    Return False
                End If
                ' ReferLevel is compared as text, not as a number, so "0" and "00" count as
                ' different.
                If Not Me.ReferLevel.Equals(.ReferLevel) Then
                    Return False
                End If
            End With
            Return True
        End Function

        Public Sub SetDefault()
            Me.myEnableReferLevel = "Off"
            Me.myReferLevel = "0"
        End Sub

        ''' <summary>
        ''' Level参照を行う場合にtrueを返す
        ''' </summary>
        <XmlIgnore()> Public Property IsEnableReferLevel() As Boolean
            Get
                ' Same rule as the group switch: anything except exactly "Off", including "" and
                ' "off", reads as enabled.
                If Me.myEnableReferLevel = "Off" Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    Me.myEnableReferLevel = "On"
                Else
                    Me.myEnableReferLevel = "Off"
                End If
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Unlike its two parts, this class has no XmlType attribute, so XmlSerializer uses the class
    ''' name as its type name.
    ''' </summary>
    Public Class CUserReferLicence
        ''' <summary>
        ''' Level参照設定
        ''' </summary>
        Private myReferLevelSetting As CUserReferLevelSetting
        ''' <summary>
        ''' Level参照設定
        ''' </summary>
        Public Property ReferLevelSetting() As CUserReferLevelSetting
            Get
                Return Me.myReferLevelSetting
            End Get
            Set(ByVal Value As CUserReferLevelSetting)
                Me.myReferLevelSetting = Value
            End Set
        End Property
        ''' <summary>
        ''' Group参照設定
        ''' </summary>
        Private myReferGroupSetting As CUserReferGroupSetting
        ''' <summary>
        ''' Group参照設定
        ''' </summary>
        Public Property ReferGroupSetting() As CUserReferGroupSetting
            Get
                Return Me.myReferGroupSetting
            End Get
            Set(ByVal Value As CUserReferGroupSetting)
                Me.myReferGroupSetting = Value
            End Set
        End Property


        Public Sub New()
            ' Both parts exist from construction, which Copy, Equals and SetDefault rely on
            ' because they call into them without Nothing checks.
            Me.myReferLevelSetting = New CUserReferLevelSetting()
            Me.myReferGroupSetting = New CUserReferGroupSetting()
        End Sub

        Public Function Copy() As CUserReferLicence
            Dim _copy As New CUserReferLicence()
            With _copy
                ' Each part is duplicated through its own Copy, so the switches, threshold and
                ' group list are handled as described in those classes.
                .ReferLevelSetting = Me.ReferLevelSetting.Copy()
                .ReferGroupSetting = Me.ReferGroupSetting.Copy()
            End With
            Return _copy
        End Function

        Public Overloads Function Equals(ByVal objInfo As CUserReferLicence) As Boolean
            With objInfo
                ' The level settings are checked first, and the group settings only if the level
                ' settings match.
                If Not Me.ReferLevelSetting.Equals(.ReferLevelSetting) Then
                    Return False
                End If
                If Not Me.ReferGroupSetting.Equals(.ReferGroupSetting) Then
                    Return False
                End If
            End With
            Return True
        End Function

        Public Sub SetDefault()
            ' The existing child objects are reset in place rather than recreated, so references
            ' taken earlier from ReferLevelSetting or ReferGroupSetting stay attached to this
            ' instance.
            Me.myReferLevelSetting.SetDefault()
            Me.myReferGroupSetting.SetDefault()
        End Sub

    End Class

    <XmlType("ReferLicenceGroup")> _
        Public Class CUserReferLicenceGroup
        ''' <summary>
        ''' 番号
        ''' </summary>
        Private myReferGroupNo As String
        ''' <summary>
        ''' 番号
        ''' </summary>
        Public Property ReferGroupNo() As String
            Get
                Return Me.myReferGroupNo
            End Get
            Set(ByVal Value As String)
                Me.myReferGroupNo = Value
            End Set
        End Property

        ''' <summary>
        ''' 同一Group関係
        ''' </summary>
        Private myEnable As String
        ''' <summary>
        ''' 同一Group関係
        ''' </summary>
        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal Value As String)
                Me.myEnable = Value
            End Set
        End Property

        Public Sub New()
            ' A new entry points at group number "1" with the relation off; SetDefault restores
            ' the same two values.
            Me.myReferGroupNo = "1"
            Me.myEnable = "Off"
        End Sub

        Public Function Copy() As CUserReferLicenceGroup
            Dim _copy As New CUserReferLicenceGroup()
            With _copy
                .ReferGroupNo = Me.ReferGroupNo
                .Enable = Me.Enable
            End With
            Return _copy
        End Function

        Public Overloads Function Equals(ByVal objInfo As CUserReferLicenceGroup) As Boolean
            With objInfo
                ' The group number is compared as text, so "1" and "01" count as different
                ' entries.
                If Not Me.ReferGroupNo.Equals(.ReferGroupNo) Then
                    Return False
                End If
                If Not Me.Enable.Equals(.Enable) Then
                    Return False
                End If
            End With
            Return True
        End Function

        Public Sub SetDefault()
            Me.myReferGroupNo = "1"
            Me.myEnable = "Off"
        End Sub

        ''' <summary>
        ''' 同一Group関係有効ならtrue
        ''' </summary>
        <XmlIgnore()> Public Property IsEnable() As Boolean
            Get
                ' Same rule as the other switches: only the exact text "Off" gives false.
                If Me.myEnable = "Off" Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    Me.myEnable = "On"
                Else
                    Me.myEnable = "Off"
                End If
            End Set
        End Property
    End Class


End Namespace
