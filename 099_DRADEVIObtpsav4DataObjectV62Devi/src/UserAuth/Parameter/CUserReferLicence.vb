' Holds reference-permission settings as XML-serializable objects: one setting keyed by security
' level, one keyed by group numbers, and a single group entry. CUserReferLicence combines the
' level setting and the group setting. Each on/off switch is stored as the text "On" or "Off",
' which is what gets serialized, and an XmlIgnore Boolean property reads and writes that same
' field. Every class offers Copy, a typed Equals and SetDefault. The classes that hold other
' objects implement each of these by calling the same method on their parts in turn. Equals
' expects a non-Nothing argument and compares text exactly, so "on" and "On" are unequal.
#Region "Option"
Option Explicit On
Option Strict On
#End Region

#Region "Imports"
Imports System.Xml.Serialization
#End Region

Namespace UserAuth.Parameter

    ''' <summary>参照権限設定（グループ番号）</summary>
    <XmlType(TypeName:="ReferGroupSetting")> _
    Public Class CUserReferGroupSetting

#Region "Member"
        ''' <summary>
        ''' Serialized switch for group-number filtering. Only the exact text "Off" means disabled;
        ''' any other text reads as enabled through IsEnableReferGroup.
        ''' </summary>
        Private myEnableReferGroup As String
        ''' <summary>
        ''' Starts as a new collection and is only ever replaced as a whole, by the ReferGroupList
        ''' setter or inside Copy.
        ''' </summary>
        Private myReferGroupList As CUserReferGroupCollection

        ''' <summary>参照権限設定数(グループ番号)</summary>
        ''' <remarks>参照権限設定(グループ番号)の設定数(20個固定)</remarks>
        Public Const MAX_COUNT As Integer = 20
#End Region

#Region "Constractor & Destructor"
        ''' <summary>コンストラクタ</summary>
        Public Sub New()
            '初期化
            myEnableReferGroup = "Off"
            myReferGroupList = New CUserReferGroupCollection()
        End Sub
#End Region

#Region "Method"

        ''' <summary>
        ''' Fills a new instance through the public properties. The switch text can be assigned
        ''' directly because strings are immutable, while the group list is produced by its own Copy
        ''' method.
        ''' </summary>
        Public Function Copy() As CUserReferGroupSetting
            '自クラスのインスタンス作成
            Dim copyInstance As New CUserReferGroupSetting()

            With copyInstance
                '有効/無効(グループ番号)
                .EnableReferGroup = Me.EnableReferGroup
                '参照権限設定(グループ番号)
                .ReferGroupList = Me.ReferGroupList.Copy()
            End With

            Return copyInstance

        End Function

        ''' <summary>
        ''' Compares the switch text first, then the group list through the list's own Equals, and
        ''' returns False at the first difference. The parameter is typed, so a call made through an
        ''' Object reference reaches Object.Equals instead. objInfo must not be Nothing, or the With
        ''' block throws.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CUserReferGroupSetting) As Boolean

            With objInfo
                '有効/無効(グループ番号)
                If Not Me.EnableReferGroup.Equals(.EnableReferGroup) Then
                    Return False
                End If
                '参照権限設定(グループ番号)
                If Not Me.ReferGroupList.Equals(.ReferGroupList) Then
                    Return False
                End If
            End With
            Return True
        End Function

        ''' <summary>
        ''' Resets in place and keeps the same list object, so a list reference obtained earlier
        ''' from ReferGroupList stays attached to this setting.
        ''' </summary>
        Public Sub SetDefault()
            '初期化
            myEnableReferGroup = "Off"
            myReferGroupList.SetDefault()
        End Sub
#End Region

#Region "Property"

        ''' <summary>有効/無効(グループ番号)</summary>
        <XmlIgnore()> _
        Public Property IsEnableReferGroup() As Boolean
            Get
                ' Only the exact text "Off" reads as False. "On", "", "off" and Nothing all read
                ' as True, since VB's = operator treats Nothing as an empty string and compares
                ' case-sensitively by default.
                If myEnableReferGroup = "Off" Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal Value As Boolean)
                ' Writes only "On" or "Off", so setting a value through this property normalises
                ' whatever text EnableReferGroup held before.
                If Value Then
                    myEnableReferGroup = "On"
                Else
                    myEnableReferGroup = "Off"
                End If
            End Set
        End Property

        ''' <summary>有効/無効(グループ番号)</summary>
        ''' <value>On/Off</value>
        Public Property EnableReferGroup() As String
            Get
                Return myEnableReferGroup
            End Get
            Set(ByVal Value As String)
                ' Stores any text without checking it. Anything other than "Off" then counts as
                ' enabled.
                myEnableReferGroup = Value
            End Set
        End Property

        ''' <summary>参照権限設定(グループ番号)</summary>
        ''' <value>参照権限設定(セキュリティー設定を使用する/しない 0-19)から導き出される値</value>
        Public Property ReferGroupList() As CUserReferGroupCollection
            Get
                Return myReferGroupList
            End Get
            Set(ByVal Value As CUserReferGroupCollection)
                ' Replaces the list reference. If Nothing is assigned, Copy, Equals and SetDefault
                ' all throw when they reach the list.
                myReferGroupList = Value
            End Set
        End Property
#End Region

    End Class

    ''' <summary>参照権限設定（セキュリティレベル）</summary>
    <XmlType(TypeName:="ReferLevelSetting")> _
    Public Class CUserReferLevelSetting

#Region "Member"
        ''' <summary>
        ''' Switch for security-level filtering, stored as "On"/"Off" text with the same reading
        ''' rule as the group switch.
        ''' </summary>
        Private myEnableReferLevel As String
        Private myReferLevel As String
#End Region

#Region "Constractor & Destructor"
        ''' <summary>コンストラクタ</summary>
        Public Sub New()
            '初期化
            myEnableReferLevel = "On"
            ' A new instance starts enabled ("On") at level "0".
            myReferLevel = "0"
        End Sub
#End Region

#Region "Method"

        ''' <summary>
        ''' Both fields are strings, so plain assignment gives a copy that is independent of this
        ''' instance.
        ''' </summary>
        Public Function Copy() As CUserReferLevelSetting
            '自クラスのインスタンス作成
            Dim copyInstance As New CUserReferLevelSetting()

            With copyInstance
                '有効/無効(セキュリティレベル)
                .EnableReferLevel = Me.EnableReferLevel
                '参照権限設定(レベル)
                .ReferLevel = Me.ReferLevel
            End With

            Return copyInstance

        End Function

        ''' <summary>
        ''' Compares the switch and then the level as exact text. No numeric parsing is done, so "0"
        ''' and "00" are different levels. objInfo must not be Nothing.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CUserReferLevelSetting) As Boolean

            With objInfo
                '有効/無効(セキュリティレベル)
                If Not Me.EnableReferLevel.Equals(.EnableReferLevel) Then
                    Return False
                End If
                '参照権限設定(レベル)
                If Not Me.ReferLevel.Equals(.ReferLevel) Then
                    Return False
                End If
            End With
            Return True
        End Function

        ''' <summary>
        ''' Resets the switch to "Off", whereas the constructor sets "On". So IsEnableReferLevel is
        ''' True on a new instance but False after SetDefault.
        ''' </summary>
        Public Sub SetDefault()
            '初期化
            myEnableReferLevel = "Off"
            myReferLevel = "0"
        End Sub
#End Region

#Region "Property"

        ''' <summary>有効/無効(セキュリティーレベル)</summary>
        <XmlIgnore()> _
        Public Property IsEnableReferLevel() As Boolean
            Get
                ' Same rule as the group switch: only the exact text "Off" gives False.
                If myEnableReferLevel = "Off" Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    myEnableReferLevel = "On"
                Else
                    myEnableReferLevel = "Off"
                End If
            End Set
        End Property

        ''' <summary>有効/無効(セキュリティーレベル)</summary>
        ''' <value>On/Off</value>
        Public Property EnableReferLevel() As String
            Get
                Return myEnableReferLevel
            End Get
            Set(ByVal Value As String)
                myEnableReferLevel = Value
            End Set
        End Property

        ''' <summary>参照権限設定(レベル)</summary>
        ''' <value>参照権限設定(セキュリティー設定を使用する/しない 0-19)から導き出される値</value>
        Public Property ReferLevel() As String
            Get
                Return myReferLevel
            End Get
            Set(ByVal Value As String)
                ' The level is kept as text, and nothing here limits it to a range or to digits.
                myReferLevel = Value
            End Set
        End Property
#End Region

    End Class

    ''' <summary>
    ''' 認証情報 　参照権限クラス
    ''' </summary>
    ''' <remarks>
    ''' 参照権限操作クラス
    ''' </remarks>
    Public Class CUserReferLicence

#Region "Member"

        ''' <summary>参照利用権限セキュリティレベル設定</summary>
        Private myReferLevelSetting As CUserReferLevelSetting

        ''' <summary>参照利用権限グループ番号設定</summary>
        Private myReferGroupSetting As CUserReferGroupSetting

#End Region

#Region "Constractor & Destructor"

        ''' <summary>コンストラクタ</summary>
        Public Sub New()

            ' Both parts exist from construction onward, so Copy, Equals and SetDefault can call
            ' into them without Nothing checks.
            myReferLevelSetting = New CUserReferLevelSetting()

            myReferGroupSetting = New CUserReferGroupSetting()

        End Sub

#End Region

#Region "Method"

        ''' <summary>
        ''' Each part is taken from its own Copy and replaces the part that the new instance's
        ''' constructor made.
        ''' </summary>
        Public Function Copy() As CUserReferLicence

            Dim copyInstance As New CUserReferLicence

            With copyInstance

                .ReferLevelSetting = Me.ReferLevelSetting.Copy()
                .ReferGroupSetting = Me.ReferGroupSetting.Copy()

            End With

            Return copyInstance

        End Function

        ''' <summary>
        ''' Compares the level setting before the group setting and returns False at the first
        ''' mismatch. objInfo must not be Nothing.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CUserReferLicence) As Boolean

            With objInfo
                If Not Me.ReferLevelSetting.Equals(.ReferLevelSetting) Then
                    Return False
                End If

                If Not Me.ReferGroupSetting.Equals(.ReferGroupSetting) Then
                    Return False
                End If
            End With

            Return True

        End Function

        ''' <summary>
        ''' Resets both parts in place, so objects obtained earlier from the property getters stay
        ''' attached. Afterwards the level setting is "Off"/"0" and the group switch is "Off".
        ''' </summary>
        Public Sub SetDefault()
            Me.myReferLevelSetting.SetDefault()
            Me.myReferGroupSetting.SetDefault()
        End Sub

#End Region

#Region "Property"

        ''' <summary>参照利用権限セキュリティレベル設定</summary>
        Public Property ReferLevelSetting() As CUserReferLevelSetting
            Get
                Return Me.myReferLevelSetting
            End Get
            Set(ByVal Value As CUserReferLevelSetting)
                ' Accepts Nothing, after which Copy, Equals and SetDefault throw when they reach
                ' this part.
                Me.myReferLevelSetting = Value
            End Set
        End Property

        ''' <summary>参照利用権限グループ番号設定</summary>
        Public Property ReferGroupSetting() As CUserReferGroupSetting
            Get
                Return Me.myReferGroupSetting
            End Get
            Set(ByVal Value As CUserReferGroupSetting)
                Me.myReferGroupSetting = Value
            End Set
        End Property

#End Region

    End Class

    ''' <summary>参照利用権限（グループ番号）</summary>
    <XmlType(TypeName:="ReferLicenceGroup")> _
    Public Class CUserReferLicenceGroup

#Region "Member"
        ''' <summary>
        ''' Group number kept as text. The constructor and SetDefault both set it to "1".
        ''' </summary>
        Private myReferGroupNo As String
        ''' <summary>
        ''' On/off switch for this group entry. It starts at "Off", and only that exact text reads
        ''' as disabled through IsEnable.
        ''' </summary>
        Private myEnable As String
#End Region

#Region "Constractor & Destructor"
        ''' <summary>コンストラクタ</summary>
        Public Sub New()
            '初期化
            myReferGroupNo = "1"
            myEnable = "Off"
        End Sub
#End Region

#Region "Method"

        ''' <summary>
        ''' Both fields are strings, so assigning them through the properties gives an independent
        ''' copy.
        ''' </summary>
        Public Function Copy() As CUserReferLicenceGroup
            '自クラスのインスタンス作成
            Dim copyInstance As New CUserReferLicenceGroup()

            With copyInstance
                '参照権限編集用グループ番号
                .ReferGroupNo = Me.ReferGroupNo
                '有効/無効
                .Enable = Me.Enable

            End With

            Return copyInstance

        End Function

        ''' <summary>
        ''' Compares the group number and the switch as exact text, so "1" and "01" count as
        ''' different groups. objInfo must not be Nothing.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CUserReferLicenceGroup) As Boolean

            With objInfo
                '参照権限編集用グループ番号
                If Not Me.ReferGroupNo.Equals(.ReferGroupNo) Then
                    Return False
                End If
                '有効/無効
                If Not Me.Enable.Equals(.Enable) Then
                    Return False
                End If

            End With
            Return True
        End Function

        ''' <summary>
        ''' Restores exactly the constructor's values, so a reset entry equals a newly constructed
        ''' one.
        ''' </summary>
        Public Sub SetDefault()
            myReferGroupNo = "1"
            myEnable = "Off"
        End Sub
#End Region

#Region "Property"

        ''' <summary>有効/無効(グループ番号)</summary>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                If myEnable = "Off" Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    myEnable = "On"
                Else
                    myEnable = "Off"
                End If
            End Set
        End Property

        ''' <summary>参照権限画面設定用グループ番号</summary>
        ''' <value>参照権限設定(セキュリティー設定を使用する/しない 0-19)から導き出される値</value>
        Public Property ReferGroupNo() As String
            Get
                Return myReferGroupNo
            End Get
            Set(ByVal Value As String)
                ' The group number is stored without checks; nothing here enforces a range.
                myReferGroupNo = Value
            End Set
        End Property

        ''' <summary>有効/無効(グループ番号)</summary>
        ''' <value>On/Off</value>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property
#End Region

    End Class

End Namespace
