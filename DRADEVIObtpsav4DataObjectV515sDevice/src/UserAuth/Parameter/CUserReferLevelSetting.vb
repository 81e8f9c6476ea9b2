' Holds the reference licence level setting: an "On"/"Off" switch for logging in at a reference
' licence level, and the level itself, both kept as strings for XML serialization. Copy builds a
' field-by-field duplicate, and Equals compares both strings case-sensitively. IsEnableReferLevel
' is a Boolean view of the switch that is excluded from XML.
Imports System.Xml
Imports System.Xml.Serialization

Namespace UserAuth.Parameter

    ''' <summary>
    ''' 使用できる機能の制限 - 参照ライセンス・レベル設定情報
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV515s.Device.UserAuth.Parameter")>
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

            ' A new instance starts with the switch "On", while SetDefault sets it to "Off". A
            ' fresh object and one reset by SetDefault are therefore not Equal.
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
                ' The level is copied as text and never parsed, so "01" and "1" stay distinct in
                ' Equals.
                .ReferLevel = Me.ReferLevel
            End With

            Return cpy
        End Function

        ''' <summary>
        ''' 比較メソッド
        ''' </summary>
        Public Function Equals(ByVal objInfo As CUserReferLevelSetting) As Boolean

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
            ' Resets the fields in place, so every holder of this instance sees the change.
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
                ' Only the exact text "Off" reads as false, so "off" or an empty string counts as
                ' enabled.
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

End Namespace
