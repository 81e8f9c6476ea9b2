' Holds whether colour sending is allowed for a user as the string "True" or "False", with IsSend
' as a Boolean view that XML serialization skips.
Imports System.Xml.Serialization

Namespace UserAuth.Parameter

    ' カラー送信設定情報
    <XmlType(Namespace:="DataObjectV515s.Device.UserAuth.Parameter")> _
    Public Class CUserColorSend
        Private mySend As String ' 送信の有無を指定する。

        ' 送信の有無を指定する。
        Public Property Send() As String
            Get
                Return mySend
            End Get
            Set(ByVal Value As String)
                mySend = Value
            End Set
        End Property

#Region "コンストラクタ"
        Public Sub New()
            ' 送信の有無を指定する。
            mySend = "False"
        End Sub

#End Region

#Region "Copy"
        Public Function Copy() As CUserColorSend
            Dim objInfo As New CUserColorSend
            With objInfo
                .Send = Me.Send
            End With
            Return objInfo
        End Function

#End Region

#Region "Equals"
        ' objInfo と中身が等しければ True を返す
        Public Function Equals(ByVal objInfo As CUserColorSend) As Boolean
            With objInfo
                ' The comparison ignores case, so "true" equals "True". A Nothing argument raises
                ' NullReferenceException.
                If Not Me.Send.ToLower.Equals(.Send.ToLower) Then Return False
            End With
            Return True
        End Function

#End Region

#Region "Default"
        ''' <summary>
        ''' Assigning the Boolean False to the String field stores its text form "False", the same
        ''' value the constructor sets.
        ''' </summary>
        Public Sub SetDefault()
            ' 送信の有無を指定する。
            mySend = False
        End Sub

#End Region

#Region "Tools"
        <XmlIgnore()> _
        Public Property IsSend() As Boolean
            Get
                ' CBool accepts "True" or "False" in any case, and numeric text, where any
                ' non-zero number is True. Other text, such as "", throws InvalidCastException.
                Return CBool(mySend)
            End Get
            Set(ByVal Value As Boolean)
                mySend = CStr(Value)
            End Set
        End Property

#End Region

    End Class

End Namespace
