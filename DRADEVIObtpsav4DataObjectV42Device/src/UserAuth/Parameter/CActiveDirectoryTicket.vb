' Holds a ticket's reusable time as a string, with a Copy that assigns it to a new instance and an
' Equals that compares the text ordinally.
Imports System.Xml.Serialization

Namespace UserAuth.Parameter
    ''' <summary>
    ''' Active directory ticket
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(TypeName:="ActiveDirectoryTicket")> _
    Public Class CActiveDirectoryTicket

#Region " Public Property "

        Private myReusableTime As String
        Public Property ReusableTime() As String
            Get
                Return myReusableTime
            End Get
            Set(ByVal value As String)
                myReusableTime = value
            End Set
        End Property

#End Region


        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Starts as an empty string, not Nothing, so Equals can call ReusableTime.Equals
            ' without a null check.
            myReusableTime = ""
        End Sub

        ''' <summary>
        ''' コピー生成
        ''' </summary>
        ''' <returns>CActiveDirectoryTicket</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CActiveDirectoryTicket
            Dim objInfo As New CActiveDirectoryTicket
            With objInfo
                .ReusableTime = ReusableTime
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' モデル等価比較
        ''' </summary>
        ''' <param name="objInfo">比較対象</param>
        ''' <returns>True:等価 False:非等価</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CActiveDirectoryTicket) As Boolean
            With objInfo
                ' A case-sensitive, ordinal text comparison, so values that differ only in
                ' formatting count as different. objInfo must not be Nothing.
                If ReusableTime.Equals(.ReusableTime) = False Then Return False
            End With
            Return True
        End Function


    End Class

End Namespace
