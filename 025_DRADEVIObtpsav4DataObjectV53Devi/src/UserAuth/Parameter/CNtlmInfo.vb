' Holds a single string, the NTLM domain, and is serialized under the XML type name "NtlmInfo";
' Copy puts the same domain on a new instance, and Equals reports whether the two domains are
' identical.
Imports System.Xml.Serialization

Namespace UserAuth.Parameter

    ''' <summary>
    ''' NTLM 情報
    ''' </summary>
    <System.Xml.Serialization.XmlType(TypeName:="NtlmInfo")> _
    Public Class CNtlmInfo

        ''' <summary>
        ''' NTLM Domain
        ''' </summary>
        Private myNtlmDomain As String = ""
        ''' <summary>
        ''' NTLM Domain
        ''' </summary>
        Public Property NtlmDomain() As String
            Get
                ' The field starts as an empty string, so Equals can call String.Equals on a new
                ' instance without a Nothing check.
                Return myNtlmDomain
            End Get
            Set(ByVal Value As String)
                myNtlmDomain = Value
            End Set
        End Property

        ''' <summary>
        ''' コピーを作成します。
        ''' </summary>
        ''' <returns>コピーされたオブジェクト</returns>
        Public Function Copy() As CNtlmInfo
            Dim wObj As New CNtlmInfo
            With wObj
                .NtlmDomain = Me.NtlmDomain
            End With

            Return wObj
        End Function

        ''' <summary>
        ''' 等価比較を実行します
        ''' </summary>
        ''' <param name="objInfo">比較対象のオブジェクト</param>
        ''' <returns>True:等しい False:それ以外</returns>
        Public Overloads Function Equals(ByVal objInfo As CNtlmInfo) As Boolean
            With objInfo
                ' The match is case-sensitive, so domain "CORP" against "corp" compares unequal;
                ' the argument must not be Nothing.
                If Not NtlmDomain.Equals(.NtlmDomain) Then
                    Return False
                End If
            End With

            Return True
        End Function

    End Class
End Namespace
