' Holds whether function-licence groups are in use, as the text "On" or "Off", together with the
' list of groups the setting applies to. The text is what XML serialization writes.
' IsEnableReferGroup maps it to a Boolean and is ignored by the serializer. New starts with "Off"
' and an empty list, while SetDefault also fills the list with default groups. Copy and Equals
' pass down into the list's own Copy and Equals.
Option Strict On
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth

Namespace UserAuth.Parameter
    ''' <summary>機能許諾グループ設定</summary>
    <XmlType(TypeName:="ReferGroupSetting")> _
    Public Class CUserReferGroupSetting
        ''' <summary>
        ''' This class writes only "On" and "Off". Any other text read from XML counts as enabled.
        ''' </summary>
        Private myEnableReferGroup As String
        Private myReferGroupList As CUserReferGroupCollection

        ''' <summary>機能許諾グループの最大数</summary>
        Public Const MAX_COUNT As Integer = 20

        ''' <summary>機能許諾グループ設定を行うか否か</summary>
        ''' <value>設定を行う(On)/設定を行わない(Off)</value>
        ''' <remarks></remarks>
        Public Property EnableReferGroup() As String
            Get
                Return myEnableReferGroup
            End Get
            Set(ByVal Value As String)
                myEnableReferGroup = Value
            End Set
        End Property

        ''' <summary>機能許諾グループリストを設定する</summary>
        ''' <value>設定を行う機能許諾グループのリスト</value>
        ''' <remarks></remarks>
        Public Property ReferGroupList() As CUserReferGroupCollection
            Get
                Return myReferGroupList
            End Get
            Set(ByVal Value As CUserReferGroupCollection)
                myReferGroupList = Value
            End Set
        End Property

        ''' <remarks>コンストラクタ</remarks>
        Public Sub New()
            myEnableReferGroup = "Off"
            myReferGroupList = New CUserReferGroupCollection()
        End Sub

        ''' <remarks>コピー機能</remarks>
        Public Function Copy() As CUserReferGroupSetting
            Dim objUserReferGroupSetting As New CUserReferGroupSetting()

            With objUserReferGroupSetting
                .EnableReferGroup = EnableReferGroup()
                ' Deep copy through the collection, so editing the clone's groups leaves this
                ' instance untouched.
                .ReferGroupList = ReferGroupList.Copy
            End With

            Return objUserReferGroupSetting
        End Function

        '''<summary>オブジェクトの内容比較</summary>
        '''<param name="objInfo">比較対象のオブジェクト</param>
        '''<remarks>内容が同一ならTrue、異なればFalse</remarks>
        Public Overloads Function Equals(ByVal objInfo As CUserReferGroupSetting) As Boolean
            With objInfo
                ' String.Equals is ordinal and case-sensitive, so "on" and "On" differ here,
                ' unlike in CUserColorSend.
                If Me.EnableReferGroup.Equals(.EnableReferGroup) = False Then Return False
                If Me.ReferGroupList.Equals(.ReferGroupList) = False Then Return False
            End With

            Return True
        End Function

        ''' <summary>初期値を設定する。</summary>
        ''' <remarks></remarks>
        Public Sub SetDefault()
            myEnableReferGroup = "Off"
            ' The list is not cleared first, so each call adds 20 more groups.
            myReferGroupList.SetDefault()
        End Sub

        ''' <summary>機能許諾グループ設定を行うか否かを設定する</summary>
        ''' <value>設定する(True)/設定しない(False)</value>
        ''' <remarks>機能許諾グループ設定を行うか否かの設定を行う</remarks>
        <XmlIgnore()> _
        Public Property IsEnableReferGroup() As Boolean
            Get
                ' Only the exact text "Off" reads as False. "off", empty text or Nothing all read
                ' as True.
                Select Case myEnableReferGroup
                    Case "Off"
                        Return False
                    Case Else
                        Return True
                End Select
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    myEnableReferGroup = "On"
                Else
                    myEnableReferGroup = "Off"
                End If
            End Set
        End Property
    End Class
End Namespace
