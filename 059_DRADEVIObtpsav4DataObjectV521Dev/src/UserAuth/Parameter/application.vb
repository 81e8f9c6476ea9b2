' Holds the reference-licence login restriction settings that are serialized to XML: a level
' setting and a group setting composed under CUserReferLicence, plus a per-group entry type. Each
' class stores its on/off flag as the text "On" or "Off" and exposes an XmlIgnore Boolean view
' over the same field, so only the string form reaches XML. Every class follows one pattern: Copy
' builds a new instance member by member, Equals compares members in a fixed order and returns at
' the first difference, and SetDefault resets the existing object in place. CUserReferLicence
' delegates all three of these to its two parts.
Imports System.Xml
Imports System.Xml.Serialization

Namespace UserAuth.Parameter
    ''' <summary>
    ''' 使用できる機能の制限 - 参照ライセンス・グループ設定情報
    ''' </summary>
    <System.Xml.Serialization.XmlType("ReferGroupSetting")>
    Public Class CUserReferGroupSetting
        ''' <summary>
        ''' Serialized flag text, read by IsEnableReferGroup, which treats only the exact value
        ''' "Off" as disabled.
        ''' </summary>
        Private myEnableReferGroup As String
        Private myReferGroupList As CUserReferGroupCollection

        Public Const MAX_COUNT As Integer = 20

        ''' <summary>参照ライセンスのグループでログインする/しない</summary>
        Public Property EnableReferGroup() As String
            Get
                Return Me.myEnableReferGroup
            End Get
            Set(ByVal Value As String)
                Me.myEnableReferGroup = Value
            End Set
        End Property

        ''' <summary>参照ライセンスグループ一覧</summary>
        Public Property ReferGroupList() As CUserReferGroupCollection
            Get
                Return Me.myReferGroupList
            End Get
            Set(ByVal Value As CUserReferGroupCollection)
                Me.myReferGroupList = Value
            End Set
        End Property

        ''' <summary>
        ''' デフォルトコンストラクタ
        ''' </summary>
        Public Sub New()
            Me.myEnableReferGroup = "Off"
            Me.myReferGroupList = New CUserReferGroupCollection
        End Sub

        ''' <summary>
        ''' コピーメソッド
        ''' </summary>
        ''' <returns>コピーインスタンス</returns>
        Public Function Copy() As CUserReferGroupSetting
            ' The new instance starts from constructor defaults, and both members are then
            ' overwritten, so those defaults never show in the result.
            Dim cpy As New CUserReferGroupSetting

            With cpy
                .EnableReferGroup = Me.EnableReferGroup
                ' The list goes through its own Copy instead of this instance's reference being
                ' assigned to the copy.
                .ReferGroupList = Me.ReferGroupList.Copy()
            End With

            Return cpy
        End Function

        ''' <summary>
        ''' 比較メソッド
        ''' </summary>
        Public Function Equals(ByVal objInfo As CUserReferGroupSetting) As Boolean

            ' objInfo must not be Nothing, because its members are read directly. Strings are
            ' compared with String.Equals, so "on" and "On" count as different, and a Nothing
            ' EnableReferGroup on this instance throws.
            With objInfo
                '参照ライセンスのグループでログインする/しない
                If Me.EnableReferGroup.Equals(.EnableReferGroup) <> True Then
                    Return False
                End If

                '参照ライセンスグループ一覧
                If Me.ReferGroupList.Equals(.ReferGroupList) <> True Then _
                    Return False
            End With
            Return True

        End Function
        ''' <summary>
        ''' デフォルト設定を行うメソッド 
        ''' </summary>
        Public Sub SetDefault()
            Me.myEnableReferGroup = "Off"
            ' The existing list is reset in place rather than replaced, so any caller holding the
            ' ReferGroupList reference sees the reset.
            Me.myReferGroupList.SetDefault()
        End Sub
        ''' <summary>
        ''' Enable switch for XML Serialize
        ''' </summary>
        ''' <value>Boolean</value>
        ''' <returns>Boolean</returns>
        ''' <remarks>
        ''' If value is true, EnableReferGroup is set to "On"; if it is false, it is set to "Off".
        ''' </remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnableReferGroup() As Boolean
            Get
                ' Only the exact string "Off" reads as False. "On", "", Nothing or any other text
                ' reads as True, since VB string comparison treats Nothing as empty.
                If Me.myEnableReferGroup = "Off" Then
                    Return False
                End If
                Return True
            End Get
            Set(ByVal value As Boolean)
                ' The setter always writes "On" or "Off", so a Boolean set here round-trips
                ' through EnableReferGroup and therefore through XML.
                If value Then
                    Me.myEnableReferGroup = "On"
                Else
                    Me.myEnableReferGroup = "Off"
                End If
            End Set
        End Property
    End Class
    ''' <summary>
    ''' ログイン制限機能参照ライセンスグループNo
    ''' </summary>
    <System.Xml.Serialization.XmlType("ReferLicenceGroup")>
    Public Class CUserReferLicenceGroup
        Private myReferGroupNo As String            '参照ライセンスグループNo
        Private myEnable As String                  '使用可否ステータス
        '----------------------------------------------------------------------------
        '   プロパティ
        '----------------------------------------------------------------------------
        ''' <summary>
        ''' 参照ライセンスグループ番号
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
        ''' 各ライセンスごとの使用状態
        ''' </summary>
        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal Value As String)
                Me.myEnable = Value
            End Set
        End Property
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
            ' Defaults to group number "1" with the entry disabled; SetDefault restores the same
            ' pair.
            Me.myReferGroupNo = "1"
            Me.myEnable = "Off"
        End Sub
        ''' <summary>
        ''' コピーメソッド
        ''' </summary>
        ''' <returns>コピーインスタンス</returns>
        Public Function Copy() As CUserReferLicenceGroup
            Dim cpy As New CUserReferLicenceGroup

            With cpy
                .ReferGroupNo = Me.ReferGroupNo
                .Enable = Me.Enable
            End With

            Return cpy
        End Function

        ''' <summary>
        ''' 比較メソッド
        ''' </summary>
        Public Function Equals(ByVal objInfo As CUserReferLicenceGroup) As Boolean

            ' Group numbers are compared as text, so "1" and "01" are different groups here;
            ' objInfo must not be Nothing.
            With objInfo
                '参照ライセンスグループ
                If Me.ReferGroupNo.Equals(.ReferGroupNo) <> True Then
                    Return False
                End If
                '使用可否ステータス
                If Me.Enable.Equals(.Enable) <> True Then _
                    Return False
            End With
            Return True
        End Function

        ''' <summary>
        ''' デフォルト設定を行うメソッド 
        ''' </summary>
        Public Sub SetDefault()
            Me.myReferGroupNo = "1"
            Me.myEnable = "Off"
        End Sub
        ''' <summary>
        ''' Enable switch for XML Serialize
        ''' </summary>
        ''' <value>Boolean</value>
        ''' <returns>Boolean</returns>
        ''' <remarks>
        ''' If value is true, Enable is set to "On"; if it is false, it is set to "Off".
        ''' </remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' Same rule as IsEnableReferGroup: only the exact text "Off" is False.
                If Me.myEnable = "Off" Then
                    Return False
                End If
                Return True
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    Me.myEnable = "On"
                Else
                    Me.myEnable = "Off"
                End If
            End Set
        End Property
    End Class
    ''' <summary>
    ''' 使用できる機能の制限 - 参照ライセンス・レベル設定情報
    ''' </summary>
    <System.Xml.Serialization.XmlType("ReferLevelSetting")>
    Public Class CUserReferLevelSetting
        Private myEnableReferLevel As String            '参照ライセンスのレベルでログインする
        Private myReferLevel As String                  '参照ライセンスのレベル

        ''' <summary>参照ライセンスのレベルでログインする/しない</summary>
        Public Property EnableReferLevel() As String
            Get
                Return Me.myEnableReferLevel
            End Get
            Set(ByVal Value As String)
                Me.myEnableReferLevel = Value
            End Set
        End Property

        ''' <summary>参照ライセンスのレベル</summary>
        Public Property ReferLevel() As String
            Get
                Return Me.myReferLevel
            End Get
            Set(ByVal Value As String)
                Me.myReferLevel = Value
            End Set
        End Property

        ''' <summary>
        ''' デフォルトコンストラクタ
        ''' </summary>
        Public Sub New()

            ' A new instance starts with level login enabled ("On"), whereas SetDefault sets
            ' "Off". A freshly constructed object and a reset one therefore are not Equal.
            Me.myEnableReferLevel = "On"
            Me.myReferLevel = "0"
        End Sub

        ''' <summary>
        ''' コピーメソッド
        ''' </summary>
        ''' <returns>コピーインスタンス</returns>
        Public Function Copy() As CUserReferLevelSetting
            Dim cpy As New CUserReferLevelSetting

            With cpy
                .EnableReferLevel = Me.EnableReferLevel
                .ReferLevel = Me.ReferLevel
            End With

            Return cpy
        End Function

        ''' <summary>
        ''' 比較メソッド
        ''' </summary>
        Public Function Equals(ByVal objInfo As CUserReferLevelSetting) As Boolean

            ' ReferLevel is compared as text, so "0" and "00" are unequal; objInfo must not be
            ' Nothing.
            With objInfo
                '参照ライセンスのレベルでログインする/しない
                If Me.EnableReferLevel.Equals(.EnableReferLevel) <> True Then
                    Return False
                End If

                '参照ライセンスのレベル
                If Me.ReferLevel.Equals(.ReferLevel) <> True Then _
                    Return False
            End With
            Return True

        End Function
        ''' <summary>
        ''' デフォルト設定を行うメソッド 
        ''' </summary>
        Public Sub SetDefault()
            ' Sets the flag to "Off" and ReferLevel to "0", so after this call the object matches
            ' the constructor's defaults only in the level.
            Me.myEnableReferLevel = "Off"
            Me.myReferLevel = "0"
        End Sub
        ''' <summary>
        ''' Enable switch for XML Serialize
        ''' </summary>
        ''' <value>Boolean</value>
        ''' <returns>Boolean</returns>
        ''' <remarks>
        ''' If value is true, EnableReferLevel is set to "On"; if it is false, it is set to "Off".
        ''' </remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnableReferLevel() As Boolean
            Get
                ' Only the exact text "Off" reads as False; the setter below writes "On" or "Off".
                If Me.myEnableReferLevel = "Off" Then
                    Return False
                End If
                Return True
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    Me.myEnableReferLevel = "On"
                Else
                    Me.myEnableReferLevel = "Off"
                End If
            End Set
        End Property
    End Class
    ''' <summary>
    ''' Aggregates the level and group restrictions. Both parts are created in the constructor, and
    ''' Copy, Equals and SetDefault call straight through to them, so neither property may be
    ''' Nothing when those methods run.
    ''' </summary>
    Public Class CUserReferLicence
        Private myReferLevelSetting As CUserReferLevelSetting
        Private myReferGroupSetting As CUserReferGroupSetting

        ''' <summary>
        ''' ログイン制限機能 - 参照ライセンスレベル設定情報
        ''' </summary>
        ''' <value>参照レベル設定情報</value>
        ''' <returns>参照レベル設定情報</returns>
        Public Property ReferLevelSetting() As CUserReferLevelSetting
            Get
                Return Me.myReferLevelSetting
            End Get
            Set(ByVal Value As CUserReferLevelSetting)
                Me.myReferLevelSetting = Value
            End Set
        End Property

        ''' <summary>
        ''' ログイン制限機能 - 参照ライセンスグループ設定情報
        ''' </summary>
        Public Property ReferGroupSetting() As CUserReferGroupSetting
            Get
                Return Me.myReferGroupSetting
            End Get
            Set(ByVal Value As CUserReferGroupSetting)
                Me.myReferGroupSetting = Value
            End Set
        End Property

        ''' <summary>
        ''' デフォルトコンストラクタ
        ''' </summary>
        Public Sub New()
            myReferLevelSetting = New CUserReferLevelSetting
            myReferGroupSetting = New CUserReferGroupSetting
        End Sub

        ''' <summary>
        ''' コピーメソッド
        ''' </summary>
        ''' <returns>コピーインスタンス</returns>
        Public Function Copy() As CUserReferLicence

            Dim cpy As New CUserReferLicence

            With cpy
                ' Each part is copied through its own Copy, which builds a new setting object, so
                ' the result does not hold the parts of this instance.
                .ReferLevelSetting = Me.ReferLevelSetting.Copy()
                .ReferGroupSetting = ReferGroupSetting.Copy()

            End With
            Return cpy
        End Function

        ''' <summary>
        ''' 比較メソッド
        ''' </summary>
        Public Function Equals(ByVal objInfo As CUserReferLicence) As Boolean

            ' Level settings are compared first, and the group settings only if the levels match.
            ' objInfo and both of its parts must be non-Nothing.
            With objInfo
                'レベル制限設定
                If Me.ReferLevelSetting.Equals(.ReferLevelSetting) <> True Then
                    Return False
                End If
                'グループ制限設定
                If Me.ReferGroupSetting.Equals(.ReferGroupSetting) <> True Then _
                    Return False
            End With
            Return True
        End Function
        ''' <summary>
        ''' デフォルト設定を行うメソッド 
        ''' </summary>
        Public Sub SetDefault()
            ' Resets both existing parts in place, so references previously handed out by the
            ' properties stay valid and see the defaults.
            Me.myReferLevelSetting.SetDefault()
            Me.myReferGroupSetting.SetDefault()
        End Sub
    End Class
End Namespace
