Imports System
Imports System.Xml.Serialization

Namespace UserAuth.Parameter
    ''' <summary>
    ''' Enable switch plus its reconnect Detail. New always creates a Detail, so Copy and Equals can
    ''' dereference it.
    ''' </summary>
    <XmlType(TypeName:="AlternativeServerSetting")>
    Public Class CAlternativeServerSetting
        Private myEnable As String
        Private myDetail As CAlternativeServerSettingDetail

        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"

        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal Value As String)
                Me.myEnable = Value
            End Set
        End Property

        Public Property Detail() As CAlternativeServerSettingDetail
            Get
                Return Me.myDetail
            End Get
            Set(ByVal Value As CAlternativeServerSettingDetail)
                Me.myDetail = Value
            End Set
        End Property

        Public Sub New()
            Me.myEnable = COMMON_OFF
            Me.myDetail = New CAlternativeServerSettingDetail()
        End Sub

        Public Function Copy() As CAlternativeServerSetting
            Dim objNewInstance As New CAlternativeServerSetting()
            With objNewInstance
                .Enable = Me.Enable
                ' Detail is copied too, so editing the copy leaves the original untouched.
                .Detail = Me.Detail.Copy()
            End With
            Return objNewInstance
        End Function

        ''' <summary>
        ''' Case-sensitive, while IsEnable ignores case: "on" reads as enabled yet is unequal to
        ''' "On".
        ''' </summary>
        Public Function Equals(ByVal objInfo As CAlternativeServerSetting) As Boolean
            With objInfo
                If Me.Enable.Equals(.Enable) = False Then
                    Return False
                End If
                If Me.Detail.Equals(.Detail) = False Then
                    Return False
                End If
            End With
            Return True
        End Function

        ''' <summary>
        ''' Not serialized. Nothing, empty or any text but "On" reads False. Setting writes "On" or
        ''' "Off".
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                If Not String.IsNullOrEmpty(myEnable) AndAlso myEnable.ToUpper().Equals(COMMON_ON.ToUpper()) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    myEnable = COMMON_ON
                Else
                    myEnable = COMMON_OFF
                End If
            End Set
        End Property

    End Class
End Namespace
