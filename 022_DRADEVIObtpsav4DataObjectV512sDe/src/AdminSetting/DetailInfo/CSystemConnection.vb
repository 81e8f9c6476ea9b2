' Holds a single setting, whether user data may be changed, as the text "On" or "Off" that XML
' serialization writes. CanChangeUserDataPermission is a Boolean view over that same field and is
' kept out of the XML. A new instance starts at "Off". Copy builds a fresh instance and carries
' the text across. Equals compares the stored text exactly, so two instances that both read False
' still differ when one holds "" and the other "Off".
Option Strict On
Imports System.Xml.Serialization

Namespace AdminSetting.DetailInfo

    ''' <summary>
    ''' システム連携情報
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CSystemConnection

        ''' <summary>
        ''' The only text the Boolean getter accepts as True; the setter writes one of these two
        ''' constants.
        ''' </summary>
        Private Const COMMON_ON As String = "On"
        Private Const COMMON_OFF As String = "Off"

#Region "変数"

        ''' <summary>
        ''' Backing text for both ChangeUserDataPermission and CanChangeUserDataPermission; writing
        ''' through either one changes what the other returns.
        ''' </summary>
        Private myChangeUserDataPermission As String

#End Region

#Region "プロパティ"

        ''' <summary>
        ''' ユーザデータの変更許可
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ChangeUserDataPermission() As String
            Get
                Return Me.myChangeUserDataPermission
            End Get
            Set(ByVal value As String)
                Me.myChangeUserDataPermission = value
            End Set
        End Property

#End Region

#Region "コンストラクタ"

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Starting at "Off" makes CanChangeUserDataPermission read False before any value is
            ' assigned or deserialized.
            Me.myChangeUserDataPermission = COMMON_OFF
        End Sub

#End Region

        ''' <summary>
        ''' ディープコピー
        ''' </summary>
        ''' <returns>ディープコピーされたオブジェクト</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CSystemConnection

            Dim cloneInstance As New CSystemConnection

            With cloneInstance

                ' This is the class's only field, so copying it alone gives a complete copy.
                .ChangeUserDataPermission = Me.ChangeUserDataPermission

            End With

            Return cloneInstance

        End Function

        ''' <summary>
        ''' システム連携情報と比べ、同じ場合、Trueを返す
        ''' </summary>
        ''' <param name="objInfo">比べる対象</param>
        ''' <returns>True：同じ場合</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CSystemConnection) As Boolean
            With objInfo
                ' Ordinal, case-sensitive comparison: "On" and "on" count as different. objInfo
                ' must not be Nothing, and neither may this instance's text, or the call raises
                ' NullReferenceException.
                If Not Me.ChangeUserDataPermission.Equals(.ChangeUserDataPermission) Then Return False
            End With
            Return True
        End Function

        ''' <summary>
        ''' ユーザーデータ変更許可をフラグとして返す
        ''' </summary>
        ''' <value>ユーザーデータを変更できる場合、Trueを返す</value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property CanChangeUserDataPermission() As Boolean
            Get
                ' Nothing or empty text reads as False; the guard keeps the Equals call below from
                ' running on Nothing.
                If Me.myChangeUserDataPermission Is Nothing OrElse Me.myChangeUserDataPermission.Length = 0 Then
                    Return False
                End If
                ' Exact, case-sensitive match: "on", "ON" and any other text read as False.
                If Me.myChangeUserDataPermission.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' The setter writes only the two canonical constants, replacing whatever text was
                ' stored before.
                If value Then
                    Me.myChangeUserDataPermission = COMMON_ON
                Else
                    Me.myChangeUserDataPermission = COMMON_OFF
                End If
            End Set
        End Property
    End Class

End Namespace
