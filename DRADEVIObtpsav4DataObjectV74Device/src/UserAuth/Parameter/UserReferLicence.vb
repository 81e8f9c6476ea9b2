' Holds a per-user reference level setting as two XML-serialized strings: an enable switch using
' the words "On"/"Off" and a level kept as numeric text. The XmlIgnore'd IsEnableReferLevel gives
' a Boolean view of the switch, and Copy, Equals and SetDefault work field by field.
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
                ' The comparison is ordinal and case-sensitive, so "off" and "Off" are unequal;
                ' objInfo must not be Nothing.
                If Not Me.EnableReferLevel.Equals(.EnableReferLevel) Then Return False
                If Not Me.ReferLevel.Equals(.ReferLevel) Then Return False
            End With
            Return True
        End Function

        ''' <summary>Set Default Value</summary>
        Public Sub SetDefault()
            Me.myEnableReferLevel = "Off"
            Me.myReferLevel = "0"
        End Sub

        ''' <summary>IsEnableReferLevel</summary>
        <XmlIgnore()> _
        Public Property IsEnableReferLevel() As Boolean
            Get
                ' Only the exact string "Off" reads as disabled; any other text, including "off",
                ' "0" or "On", reads as enabled.
                Return Not (Me.myEnableReferLevel = "Off")
            End Get
            Set(ByVal value As Boolean)
                ' The setter writes only the canonical words "On" or "Off", whatever text was
                ' stored before.
                If value Then
                    Me.myEnableReferLevel = "On"
                Else
                    Me.myEnableReferLevel = "Off"
                End If
            End Set
        End Property
    End Class
End Namespace

