' Stores a send setting as the text "True" or "False", which is XML-serialized under the type name
' UserColorSend, and exposes the same value as a Boolean through an overridden IsSend that the
' serializer skips. Copy and Equals work only on that text.
Imports System.Xml.Serialization

Namespace UserAuth.Parameter

    ''' <summary>CUserColorSend</summary>
    <XmlType(TypeName:="UserColorSend")> _
    Public Class CUserColorSend
        Inherits CColorSend
        ''' <summary>mySend</summary>
        Private mySend As String = Boolean.FalseString

        ''' <summary>Sendプロパティ</summary>
        Public Property Send() As String
            Get
                Return Me.mySend
            End Get
            Set(ByVal value As String)
                Me.mySend = value
            End Set
        End Property

        ''' <summary>コピー&クリア</summary>
        ''' <returns>View</returns>
        Public Function Copy() As CUserColorSend
            Dim info As New CUserColorSend()
            With info
                .Send = Me.Send
            End With
            Return info
        End Function

        ''' <summary>比較処理</summary>
        ''' <param name="objInfo">比較クラス</param>
        ''' <returns>比較結果</returns>
        Public Overloads Function Equals(ByVal objInfo As CUserColorSend) As Boolean
            With objInfo
                ' Compares case-insensitively, so "True" and "TRUE" count as equal; both Send
                ' values must be non-Nothing, or ToLower throws.
                If Not Me.Send.ToLower.Equals(.Send.ToLower) Then Return False
            End With
            Return True
        End Function

        ''' <summary>Set Default Value</summary>
        Public Sub SetDefault()
            Me.mySend = Boolean.FalseString
        End Sub

        ''' <summary>IsSend</summary>
        <XmlIgnore()> _
        Public Overrides Property IsSend() As Boolean
            Get
                ' CBool accepts "True" or "False" in any case; text it cannot convert makes it
                ' throw InvalidCastException.
                Return CBool(Me.mySend)
            End Get
            Set(ByVal value As Boolean)
                Me.mySend = CStr(value)
            End Set
        End Property
    End Class
End Namespace
