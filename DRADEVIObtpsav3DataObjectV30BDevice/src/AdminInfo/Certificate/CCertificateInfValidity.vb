' Holds the start and end of a certificate's validity period as two unparsed strings. It offers a
' copy, a member-by-member comparison and a single display string for the range. Nothing here
' parses or checks the text, so any format passes through unchanged.
Option Explicit On 

Namespace AdminInfo.Certificate
    ''' <summary>証明書有効期限情報クラス</summary>
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV30B.Device.AdminInfo.Certificate")> _
    Public Class CCertificateInfValidity

#Region "Field"

        ''' <summary>有効期限(Not Before)</summary>
        Private mynotBefore As String = ""

        ''' <summary>有効期限(Not After)</summary>
        Private mynotAfter As String = ""

#End Region

#Region "Property"

        ''' <summary>有効期限(Not Before)</summary>
        Public Property notBefore() As String
            Get
                Return mynotBefore
            End Get
            Set(ByVal Value As String)
                mynotBefore = Value
            End Set
        End Property

        ''' <summary>有効期限(Not After)</summary>
        Public Property notAfter() As String
            Get
                Return mynotAfter
            End Get
            Set(ByVal Value As String)
                mynotAfter = Value
            End Set
        End Property

#End Region

#Region "Constructor"

        ''' <summary>新しいインスタンスを生成します。</summary>
        Public Sub New()
        End Sub

#End Region

#Region "Method"

        ''' <summary>
        ''' オブジェクトのコピーを生成します。
        ''' </summary>
        ''' <returns>コピーされたオブジェクト</returns>
        Public Function Copy() As CCertificateInfValidity
            Dim wCopy As CCertificateInfValidity = New CCertificateInfValidity
            With wCopy
                .notBefore = Me.notBefore
                .notAfter = Me.notAfter
            End With
            Return wCopy
        End Function

        ''' <summary>
        ''' オブジェクトが等しいかどうかを決定します。
        ''' </summary>
        ''' <param name="objInfo">比較対象のオブジェクト</param>
        ''' <returns>等しい場合はTrue, 等しくない場合はFalseを返す。</returns>
        Public Overloads Function Equals(ByVal objInfo As CCertificateInfValidity) As Boolean
            ' objInfo must not be Nothing. Both strings compare ordinally and case-sensitively,
            ' notBefore first, and the first mismatch returns False.
            With objInfo
                If Not Me.notBefore.Equals(.notBefore) Then
                    Return False
                ElseIf Not Me.notAfter.Equals(.notAfter) Then
                    Return False
                End If
            End With
            Return True
        End Function

        ''' <summary>
        ''' 有効期限の期間を返します。
        ''' </summary>
        ''' <returns>有効期限の期間</returns>
        Public Function GetTerm() As String
            ' Joins the two stored strings with a space, a hyphen and a space, without validation.
            ' For example, notBefore "X" and notAfter "Y" give "X - Y". The & operator treats a
            ' Nothing field as an empty string, so this line does not throw.
            Return mynotBefore & " - " & mynotAfter
        End Function

#End Region

    End Class
End Namespace
