' Holds three text settings (Staple, Direction, Send) as a plain value object for XML
' serialization. The constructor sets every field to an empty string, and Copy builds a new
' instance from the current values. Equals compares the three fields in order and stops at the
' first mismatch. No field is checked, so any text, including Nothing, can be stored through the
' setters.
Imports System.Xml.Serialization
Namespace AdminSetting.Permanent.Parameter
    ' ************************************************************************************************
    ''' <summary>
    ''' 次回のジョブ初期値設定(ネットワークFAX)
    ''' Version1.0.0.8 New function Added
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ' ************************************************************************************************
    <XmlType(Namespace:="DataObjectV30B.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CNextJobReset

#Region " フィールド "

        ''' <summary>ステープル</summary>
        Private myStaple As String

        ''' <summary>方向</summary>
        Private myDirection As String

        ''' <summary>送信先</summary>
        Private mySend As String

#End Region

#Region " プロパティ "

        ''' <summary>
        ''' ステープル にアクセスします。
        ''' </summary>
        Public Property Staple() As String
            Set(ByVal Value As String)
                ' Stored as given with no check. Setting Nothing here makes a later Equals call on
                ' this instance throw, because Equals calls Staple.Equals.
                Me.myStaple = Value
            End Set
            Get
                Return Me.myStaple
            End Get
        End Property

        ''' <summary>
        ''' 方向 にアクセスします。
        ''' </summary>
        Public Property Direction() As String
            Set(ByVal Value As String)
                Me.myDirection = Value
            End Set
            Get
                Return Me.myDirection
            End Get
        End Property

        ''' <summary>
        ''' 送信先 にアクセスします。
        ''' </summary>
        Public Property Send() As String
            Set(ByVal Value As String)
                Me.mySend = Value
            End Set
            Get
                Return Me.mySend
            End Get
        End Property

#End Region

#Region "コンストラクター"
        ' ********************************************************************************************
        ''' <summary>
        ''' プロパティの初期化
        ''' </summary>
        ' ********************************************************************************************
        Public Sub New()
            ' Starting each field at an empty string rather than Nothing lets Equals call
            ' String.Equals on every field of a freshly built object without a Nothing check.
            Me.myStaple = ""
            Me.myDirection = ""
            Me.mySend = ""
        End Sub
#End Region

#Region "コピー関数"
        ' ********************************************************************************************
        ''' <summary>
        ''' この Object と同じ値を持つ新しい Object を作成します。
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ' ********************************************************************************************
        Public Function Copy() As CNextJobReset
            ' The fields are immutable strings, so assigning them gives the copy independent
            ' values, and later changes to either object do not show in the other.
            Dim objInfo As New CNextJobReset
            With objInfo
                .Staple = Me.Staple
                .Direction = Me.Direction
                .Send = Me.Send
            End With
            Return objInfo
        End Function
#End Region

#Region "Equalsファンクション"
        ' ********************************************************************************************
        ''' <summary>
        ''' 値が等しいかどうかを判断します。
        ''' </summary>
        ''' <param name="objInfo">比較対象のインスタンス</param>
        ''' <returns>True:等しい、False:異なる</returns>
        ''' <remarks></remarks>
        ' ********************************************************************************************
        Public Function Equals(ByVal objInfo As CNextJobReset) As Boolean
            ' objInfo must not be Nothing, because its fields are read through the With block.
            ' String.Equals is ordinal and case-sensitive here, so "ABC" and "abc" count as
            ' different.
            With objInfo
                If Not Me.Staple.Equals(.Staple) Then
                    Return False
                End If

                If Not Me.Direction.Equals(.Direction) Then
                    Return False
                End If

                ' A Nothing Send on objInfo makes this comparison False, while a Nothing Send on
                ' this instance throws.
                If Not Me.Send.Equals(.Send) Then
                    Return False
                End If

            End With
            ' Reached only when all three fields match.
            Return True
        End Function
#End Region
    End Class
End Namespace
