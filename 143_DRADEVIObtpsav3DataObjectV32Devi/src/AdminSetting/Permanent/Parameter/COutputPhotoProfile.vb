' Wraps a single ProfileID string as an XML-serializable object with an empty default, a Copy that
' carries the text over, and an Equals that compares it.
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter
    <XmlType(Namespace:="DataObjectV32.Device.AdminSetting.Permanent.Parameter")> _
    Public Class COutputPhotoProfile

    #Region " フィールド "

        Private myProfileID As String

    #End Region

    #Region " プロパティ "

        Public Property ProfileID() As String
            Set(ByVal Value As String)
                Me.myProfileID = Value
            End Set
            Get
                Return Me.myProfileID
            End Get
        End Property

    #End Region

    #Region "コンストラクター"

        Public Sub New()
            ' Starting at an empty string lets Equals call ProfileID.Equals without first checking
            ' for Nothing.
            Me.myProfileID = ""
        End Sub

    #End Region

    #Region "コピー関数"
        Public Function Copy() As COutputPhotoProfile
            Dim objInfo As New COutputPhotoProfile
            With objInfo
                .ProfileID = Me.ProfileID
            End With
            Return objInfo
        End Function
    #End Region

    #Region "Equalsファンクション"
        Public Function Equals(ByVal objInfo As COutputPhotoProfile) As Boolean
            With objInfo
                ' objInfo must not be Nothing. The match is ordinal and case-sensitive, so "A1"
                ' and "a1" differ.
                If Not Me.ProfileID.Equals(.ProfileID) Then
                    Return False
                End If
            End With
            Return True
        End Function
    #End Region
    End Class
End Namespace
