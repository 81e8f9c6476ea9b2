' Holds the switch for using group information when groups are referred to, plus the list of
' groups, serialized as ReferGroupSetting. IsEnableReferGroup maps the switch to Boolean. Copy
' deep-copies the list through the collection's Copy. SetDefault resets the switch and passes the
' call on to the list.
Imports System.Xml.Serialization

Namespace UserAuth.Parameter

#Region "所属グループを参照する制御情報"

    <XmlType(TypeName:="ReferGroupSetting")> _
    Public Class CUserReferGroupSetting

        ' 所属グループを参照して時に、グループ情報を用いて制御する場合は"On"
        ' そうでない場合は"Off"
        ' 省略時は"Off"の扱い
        Private myEnableReferGroup As String
        Private myReferGroupList As CUserReferGroupCollection
        Public Const MAX_COUNT As Integer = 20

        ' 所属グループを参照して時に、グループ情報を用いて制御する場合は"On"
        ' そうでない場合は"Off"
        ' 省略時は"Off"の扱い
        Public Property EnableReferGroup() As String
            Get
                Return myEnableReferGroup
            End Get
            Set(ByVal Value As String)
                myEnableReferGroup = Value
            End Set
        End Property
        Public Property ReferGroupList() As CUserReferGroupCollection
            Get
                Return myReferGroupList
            End Get
            Set(ByVal Value As CUserReferGroupCollection)
                myReferGroupList = Value
            End Set
        End Property

#Region "コンストラクタ"
        Public Sub New()
            ' 所属グループを参照して時に、グループ情報を用いて制御する場合は"On"
            ' そうでない場合は"Off"
            ' 省略時は"Off"の扱い
            myEnableReferGroup = "Off"
            ' The list starts as an empty, non-Nothing collection; Copy, Equals and SetDefault
            ' rely on that when they call into it.
            myReferGroupList = New CUserReferGroupCollection
        End Sub

#End Region

#Region "Copy"
        Public Function Copy() As CUserReferGroupSetting
            Dim objInfo As CUserReferGroupSetting = New CUserReferGroupSetting
            With objInfo
                .EnableReferGroup = Me.EnableReferGroup
                .ReferGroupList = Me.ReferGroupList.Copy
            End With
            Return objInfo
        End Function

#End Region

#Region "Equals"
        ' objInfo と中身が等しければ True を返す
        Public Function Equals(ByVal objInfo As CUserReferGroupSetting) As Boolean
            With objInfo
                If Not Me.EnableReferGroup.Equals(.EnableReferGroup) Then Return False
                ' Passes the call to the collection's order-sensitive Equals. EnableReferGroup is
                ' compared exactly, so "on" and "On" differ.
                If Not Me.ReferGroupList.Equals(.ReferGroupList) Then Return False
            End With
            Return True
        End Function

#End Region

#Region "Default"
        Public Sub SetDefault()
            myEnableReferGroup = "Off"
            ' Adds twenty default groups to whatever the list already holds; on a freshly built
            ' object the result is exactly twenty.
            myReferGroupList.SetDefault()
        End Sub

#End Region

#Region "Tools"
        <XmlIgnore()> _
        Public Property IsEnableReferGroup() As Boolean
            Get
                ' Only the exact text "Off" is off; "On", "", or any other text reads as on.
                If myEnableReferGroup = "Off" Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    myEnableReferGroup = "On"
                Else
                    myEnableReferGroup = "Off"
                End If
            End Set
        End Property

#End Region

    End Class
#End Region
End Namespace
