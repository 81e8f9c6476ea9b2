' Holds a group entry as five strings: an index, icon registration and enable flags using the
' On/Off constants, a group name and icon data. IsIconRegistration and IsEnable turn the two flags
' into Booleans and back, always writing one of the two constants; both, and IconData, are kept
' out of XML. The constructor leaves no field Nothing, which Equals depends on, and Copy and
' Equals cover every field including IconData.
Imports System.Xml.Serialization
Namespace AdminSetting.Permanent.Parameter
    ''' <summary>
    ''' フォルダアプリ用クラス
    ''' </summary>
    Public Class COpenapiAppGroup
        ''' <summary>
        ''' オン
        ''' </summary>
        Public Const COMMON_ON As String = "On"

        ''' <summary>
        ''' オフ
        ''' </summary>
        Public Const COMMON_OFF As String = "Off"
        ''' <summary>
        ''' インデックス
        ''' </summary>
        Private myIndex As String
        ''' <summary>
        ''' アイコン登録
        ''' </summary>
        Private myIconRegistration As String
        ''' <summary>
        ''' Holds "On" or "Off" when set through IsEnable, but the Enable property stores any string
        ''' it is given.
        ''' </summary>
        Private myEnable As String
        Private myGroupName As String
        ''' <summary>
        ''' IconData is left out of XML, so an instance read back from XML has an empty IconData
        ''' while Copy and Equals still carry and compare it.
        ''' </summary>
        Private myIconData As String
        ''' <summary>
        ''' インデックスのプロパティ
        ''' </summary>
        Public Property Index() As String
            Get
                Return (myIndex)
            End Get
            Set(ByVal Value As String)
                myIndex = Value
            End Set
        End Property
        ''' <summary>
        ''' アイコン登録のプロパティ
        ''' </summary>
        Public Property IconRegistration() As String
            Get
                Return (myIconRegistration)
            End Get
            Set(ByVal Value As String)
                myIconRegistration = Value
            End Set
        End Property
        ''' <summary>
        ''' 有効のプロパティ
        ''' </summary>
        Public Property Enable() As String
            Get
                Return (myEnable)
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        ''' <summary>
        ''' グループ名のプロパティ
        ''' </summary>
        Public Property GroupName() As String
            Get
                Return (myGroupName)
            End Get
            Set(ByVal Value As String)
                myGroupName = Value
            End Set
        End Property
        ''' <summary>
        ''' icon情報
        ''' </summary>
        <XmlIgnore()> _
        Public Property IconData() As String
            Get
                Return (myIconData)
            End Get
            Set(ByVal Value As String)
                myIconData = Value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
            ' The Integer 0 is converted to the string "0", so a new group's Index is "0".
            myIndex = 0
            myIconRegistration = COMMON_OFF
            myEnable = COMMON_OFF
            myGroupName = ""
            myIconData = ""
        End Sub
        ''' <summary>
        ''' コピー
        ''' </summary>
        Public Function Copy() As COpenapiAppGroup

            Dim work As New COpenapiAppGroup()

            With work
                .Index = Me.Index
                .IconRegistration = Me.IconRegistration
                .Enable = Me.Enable
                .GroupName = Me.GroupName
                .IconData = Me.IconData
            End With
            Return work
        End Function
        ''' <summary>
        ''' 比較
        ''' </summary>
        Public Function Equals(ByVal objInfo As COpenapiAppGroup) As Boolean

            With objInfo
                ' Checks fields in declaration order and stops at the first difference; every
                ' comparison is ordinal and case-sensitive, so Index "0" and "00" differ.
                If (Not Me.Index.Equals(.Index)) Then
                    Return (False)
                End If
                If (Not Me.IconRegistration.Equals(.IconRegistration)) Then
                    Return (False)
                End If
                If (Not Me.Enable.Equals(.Enable)) Then
                    Return (False)
                End If
                If (Not Me.GroupName.Equals(.GroupName)) Then
                    Return (False)
                End If
                If (Not Me.IconData.Equals(.IconData)) Then
                    Return (False)
                End If
            End With
            Return (True)
        End Function
        ''' <summary>
        ''' オンオフ
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsIconRegistration() As Boolean
            Get
                ' Calling Equals on the constant rather than on the field makes a Nothing field
                ' read as False instead of throwing.
                If (COMMON_ON.Equals(myIconRegistration)) Then
                    Return (True)
                Else
                    Return (False)
                End If
            End Get
            Set(ByVal value As Boolean)
                If (value = True) Then
                    myIconRegistration = COMMON_ON
                Else
                    myIconRegistration = COMMON_OFF
                End If
            End Set
        End Property
        ''' <summary>
        ''' オンオフ
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' Unlike IsIconRegistration, this calls Equals on the Enable value, so Enable must
                ' not be Nothing here; only the exact "On" gives True.
                If (Enable.Equals(COMMON_ON)) Then
                    Return (True)
                Else
                    Return (False)
                End If
            End Get
            Set(ByVal value As Boolean)
                ' Worked case: with Enable = "on" the getter returns False, and writing that value
                ' back stores "Off".
                If (value = True) Then
                    Enable = COMMON_ON
                Else
                    Enable = COMMON_OFF
                End If
            End Set
        End Property
    End Class

End Namespace
