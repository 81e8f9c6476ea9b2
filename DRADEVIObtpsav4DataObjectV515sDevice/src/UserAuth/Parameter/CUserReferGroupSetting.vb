' Holds the reference licence group setting: an "On"/"Off" switch for logging in with a reference
' licence group, and the list of groups. The constructor sets "Off" and an empty list, and
' SetDefault fills the list with defaulted groups. Copy and Equals pass through to the list's own
' deep copy and ordered comparison. IsEnableReferGroup is a Boolean view of the switch that XML
' serialization skips.
Imports System.Xml
Imports System.Xml.Serialization

Namespace UserAuth.Parameter

    ''' <summary>
    ''' 使用できる機能の制限 - 参照ライセンス・グループ設定情報
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV515s.Device.UserAuth.Parameter")>
    Public Class CUserReferGroupSetting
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
            ' The list is created here so that Copy, Equals and SetDefault have a list to call
            ' into right after construction.
            Me.myReferGroupList = New CUserReferGroupCollection
        End Sub

        ''' <summary>
        ''' コピーメソッド
        ''' </summary>
        ''' <returns>コピーインスタンス</returns>
        Public Function Copy() As CUserReferGroupSetting
            Dim cpy As New CUserReferGroupSetting

            With cpy
                .EnableReferGroup = Me.EnableReferGroup
                .ReferGroupList = Me.ReferGroupList.Copy()
            End With

            Return cpy
        End Function

        ''' <summary>
        ''' 比較メソッド
        ''' </summary>
        Public Function Equals(ByVal objInfo As CUserReferGroupSetting) As Boolean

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
            ' The list's SetDefault appends MAX_COUNT groups, so the list must be empty beforehand
            ' to end with exactly 20 entries.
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
                ' Only the exact text "Off" reads as false; "On", "off" and "" all read as true.
                If Me.myEnableReferGroup = "Off" Then
                    Return False
                End If
                Return True
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    Me.myEnableReferGroup = "On"
                Else
                    Me.myEnableReferGroup = "Off"
                End If
            End Set
        End Property
    End Class

End Namespace
