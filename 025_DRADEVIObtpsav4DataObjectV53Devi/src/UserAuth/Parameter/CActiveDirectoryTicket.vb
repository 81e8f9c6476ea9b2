' Holds a single reusable-time value, stored as the string "60" by default and serialized under
' the type name ActiveDirectoryTicket, with a field-by-field Copy and a value Equals.
Imports System.Xml.Serialization

Namespace UserAuth.Parameter

    ''' <summary>Active Directory 情報</summary>
    ''' <remarks></remarks>
    <XmlType(TypeName:="ActiveDirectoryTicket")> _
    Public Class CActiveDirectoryTicket

        ''' <summary>タイムアウト時間</summary>
        Private myReusableTime As String = "60"
        ''' <summary>
        ''' Stored as text with no parsing or range check, so a value such as "abc" is kept and
        ''' serialized unchanged.
        ''' </summary>
        Public Property ReusableTime() As String
            Get
                Return myReusableTime
            End Get
            Set(ByVal value As String)
                myReusableTime = value
            End Set
        End Property

#Region "Constructor & Methods"

        Public Sub New()
        End Sub

        ''' <summary>
        ''' パラメータコピー処理
        ''' </summary>
        ''' <returns>コピーをしたオブジェクト</returns>
        ''' <remarks>データコピー用</remarks>
        Public Function Copy() As CActiveDirectoryTicket
            ' Assigning the string reference is enough, because strings are immutable.
            Dim info As New CActiveDirectoryTicket
            With info
                .ReusableTime = ReusableTime
            End With
            Return info
        End Function

        ''' <summary>
        ''' パラメータ比較処理
        ''' </summary>
        ''' <param name="objInfo">比較対象のオブジェクト</param>
        ''' <returns>比較結果</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CActiveDirectoryTicket) As Boolean
            With objInfo
                ' Requires an exact, case-sensitive string match, so "60" and "060" count as
                ' different. A Nothing argument throws.
                If Not ReusableTime.Equals(.ReusableTime) Then Return False
            End With
            Return True
        End Function
#End Region

    End Class

End Namespace
