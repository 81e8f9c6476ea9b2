' Holds one user-entered text value, such as a login user name, with a Copy that duplicates it and
' an Equals that compares it as exact, case-sensitive text.
Imports System.Xml.Serialization

Namespace UserAuth.Parameter
	''' <summary>
    ''' ユーザーにより入力された文字列、ログインユーザ名
    ''' 現状容量削減によりリストからは選択しない
	''' </summary>
    <XmlType([Namespace]:="DataObjectV611.Device.UserAuth.Parameter")> _
	Public Class CTextControl
		''' <summary>設定値</summary>
        Private myValue As String
        ''' <summary>設定値</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Value() As String
            Get
                Return myValue
            End Get
            Set(ByVal Value As String)
                myValue = Value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Starts empty rather than Nothing so that Equals can compare a fresh instance.
            myValue = ""
        End Sub

        ''' <summary>
        ''' Copy
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CTextControl
            Dim result As New CTextControl
            With result
                .Value = Me.Value
            End With
            Return result
        End Function

        ''' <summary>
        ''' Equals
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CTextControl) As Boolean
            With objInfo
                ' objInfo must not be Nothing, and values that differ only in case are unequal.
                If (Not Me.Value.Equals(.Value)) Then Return False
            End With
            Return True
        End Function

    End Class

End Namespace
