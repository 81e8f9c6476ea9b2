' Describes reference-licence settings as a level part and a group part, each stored as strings
' with Boolean views that the XML serializer skips. CUserReferLicence owns one
' CUserReferLevelSetting and one CUserReferGroupSetting and forwards Copy, Equals and SetDefault
' to the level part first and the group part second. CUserReferLicenceGroup is the element type
' the group list holds. Each class copies member by member into a fresh instance and compares
' members as exact strings, returning False at the first difference.
Imports System.Xml.Serialization

Namespace UserAuth.Parameter
    ''' <summary>CUserReferLevelSetting</summary>
    <XmlType(TypeName:="ReferLevelSetting")> _
    Public Class CUserReferLevelSetting
        ''' <summary>myEnableReferLevel</summary>
        Private myEnableReferLevel As String = "On"

        ''' <summary>myReferLevel</summary>
        Private myReferLevel As String = "0"

        ''' <summary>EnableReferLevelプロパティ</summary>
        Public Property EnableReferLevel() As String
            Get
                Return Me.myEnableReferLevel
            End Get
            Set(ByVal value As String)
                Me.myEnableReferLevel = value
            End Set
        End Property

        ''' <summary>ReferLevelプロパティ</summary>
        Public Property ReferLevel() As String
            Get
                Return Me.myReferLevel
            End Get
            Set(ByVal value As String)
                Me.myReferLevel = value
            End Set
        End Property

        ''' <summary>コピー&クリア</summary>
        ''' <returns>View</returns>
        Public Function Copy() As CUserReferLevelSetting
            ' Strings are immutable, so copying the two references gives a fully independent
            ' object.
            Dim info As New CUserReferLevelSetting()
            With info
                .EnableReferLevel = Me.EnableReferLevel
                .ReferLevel = Me.ReferLevel
            End With
            Return info
        End Function

        ''' <summary>比較処理</summary>
        ''' <param name="objInfo">比較クラス</param>
        ''' <returns>比較結果</returns>
        Public Overloads Function Equals(ByVal objInfo As CUserReferLevelSetting) As Boolean
            With objInfo
                ' objInfo must not be Nothing; the switch is compared case-sensitively, so "On"
                ' and "on" differ.
                If Not Me.EnableReferLevel.Equals(.EnableReferLevel) Then Return False
                ' The level is compared even when the switch is "Off": "Off"/"0" and "Off"/"3" are
                ' unequal.
                If Not Me.ReferLevel.Equals(.ReferLevel) Then Return False
            End With
            Return True
        End Function

        ''' <summary>Set Default Value</summary>
        Public Sub SetDefault()
            ' A new instance starts with "On" but this writes "Off", so a freshly built object and
            ' a reset one compare unequal.
            Me.myEnableReferLevel = "Off"
            Me.myReferLevel = "0"
        End Sub

        ''' <summary>IsEnableReferLevel</summary>
        <XmlIgnore()> _
        Public Property IsEnableReferLevel() As Boolean
            Get
                ' Only the exact text "Off" reads as False; the initial "On", "off" or any other
                ' text reads as True.
                Return Not (Me.myEnableReferLevel = "Off")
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

    ''' <summary>CUserReferLicence</summary>
    Public Class CUserReferLicence
        ''' <summary>myReferLevelSetting</summary>
        Private myReferLevelSetting As New CUserReferLevelSetting()

        ''' <summary>myReferGroupSetting</summary>
        Private myReferGroupSetting As New CUserReferGroupSetting()

        ''' <summary>ReferLevelSettingプロパティ</summary>
        Public Property ReferLevelSetting() As CUserReferLevelSetting
            Get
                Return Me.myReferLevelSetting
            End Get
            Set(ByVal value As CUserReferLevelSetting)
                ' Copy, Equals and SetDefault all dereference both parts, so neither may be set to
                ' Nothing.
                Me.myReferLevelSetting = value
            End Set
        End Property

        ''' <summary>ReferGroupSettingプロパティ</summary>
        Public Property ReferGroupSetting() As CUserReferGroupSetting
            Get
                Return Me.myReferGroupSetting
            End Get
            Set(ByVal value As CUserReferGroupSetting)
                Me.myReferGroupSetting = value
            End Set
        End Property

        ''' <summary>コピー&クリア</summary>
        ''' <returns>View</returns>
        Public Function Copy() As CUserReferLicence
            Dim info As New CUserReferLicence()
            With info
                ' Each part is copied through its own Copy; for the group part that copies every
                ' list element as well.
                .ReferLevelSetting = Me.ReferLevelSetting.Copy
                .ReferGroupSetting = Me.ReferGroupSetting.Copy
            End With
            Return info
        End Function

        ''' <summary>比較処理</summary>
        ''' <param name="objInfo">比較クラス</param>
        ''' <returns>比較結果</returns>
        Public Overloads Function Equals(ByVal objInfo As CUserReferLicence) As Boolean
            With objInfo
                ' The level part is checked first, so a level difference returns False before the
                ' group list is walked.
                If Not Me.ReferLevelSetting.Equals(.ReferLevelSetting) Then Return False
                If Not Me.ReferGroupSetting.Equals(.ReferGroupSetting) Then Return False
            End With
            Return True
        End Function

        ''' <summary>Set Default Value</summary>
        Public Sub SetDefault()
            ' Resets the level part, then the group part, whose SetDefault appends twenty default
            ' groups to the existing list instead of replacing it.
            Me.myReferLevelSetting.SetDefault()
            Me.myReferGroupSetting.SetDefault()
        End Sub
    End Class

    ''' <summary>CUserReferLicenceGroup</summary>
    <XmlType(TypeName:="ReferLicenceGroup")> _
    Public Class CUserReferLicenceGroup
        ''' <summary>myReferGroupNo</summary>
        Private myReferGroupNo As String = "1"

        ''' <summary>myEnable</summary>
        Private myEnable As String = "Off"

        ''' <summary>ReferGroupNoプロパティ</summary>
        Public Property ReferGroupNo() As String
            Get
                ' Kept as text and matched by GetItemByIndex with exact string equality, so "01"
                ' does not find "1".
                Return Me.myReferGroupNo
            End Get
            Set(ByVal value As String)
                Me.myReferGroupNo = value
            End Set
        End Property

        ''' <summary>Enableプロパティ</summary>
        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal value As String)
                Me.myEnable = value
            End Set
        End Property

        ''' <summary>コピー&クリア</summary>
        ''' <returns>View</returns>
        Public Function Copy() As CUserReferLicenceGroup
            Dim info As New CUserReferLicenceGroup()
            With info
                .ReferGroupNo = Me.ReferGroupNo
                .Enable = Me.Enable
            End With
            Return info
        End Function

        ''' <summary>比較処理</summary>
        ''' <param name="objInfo">比較クラス</param>
        ''' <returns>比較結果</returns>
        Public Overloads Function Equals(ByVal objInfo As CUserReferLicenceGroup) As Boolean
            With objInfo
                ' objInfo must not be Nothing; the number is compared before the switch, both as
                ' exact strings.
                If Not Me.ReferGroupNo.Equals(.ReferGroupNo) Then Return False
                If Not Me.Enable.Equals(.Enable) Then Return False
            End With
            Return True
        End Function

        ''' <summary>Set Default Value</summary>
        Public Sub SetDefault()
            ' Every default group gets the number "1". A list filled by the collection's
            ' SetDefault therefore holds twenty entries sharing it, and GetItemByIndex("1")
            ' returns only the first.
            myReferGroupNo = "1"
            myEnable = "Off"
        End Sub

        ''' <summary>IsEnable</summary>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' Only the exact text "Off" is False, so "off" counts as enabled.
                Return Not (Me.myEnable = "Off")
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

End Namespace
