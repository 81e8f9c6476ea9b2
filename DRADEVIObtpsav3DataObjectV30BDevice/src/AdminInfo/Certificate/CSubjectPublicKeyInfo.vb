' Holds a certificate's key algorithm, public key, issuer and subject unique IDs and extension
' text as five plain strings, mapped for XmlSerializer under the
' DataObjectV30B.Device.AdminInfo.Certificate namespace. CTbsCertificateInf keeps one of these and
' calls its Copy and Equals when it copies or compares a whole certificate record. All fields
' start as empty strings, so a new instance can be copied and compared without hitting Nothing.
Option Explicit On 

Namespace AdminInfo.Certificate
    ''' <summary>
    ''' XmlSerializer writes the namespace set here for this type, so changing it changes the XML
    ''' produced for this type.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV30B.Device.AdminInfo.Certificate")> _
    Public Class CSubjectPublicKeyInfo

#Region "Field"

        ''' <summary>アルゴリズム</summary>
        Private myAlgorithm As String = ""

        ''' <summary>公開鍵</summary>
        Private mySubjectPublicKey As String = ""

        ''' <summary>発行者一意性ID</summary>
        Private myIssuerUniqueID As String = ""

        ''' <summary>証明所有者一意性ID</summary>
        Private mySubjectUniqueID As String = ""

        ''' <summary>拡張</summary>
        Private myExtension As String = ""

#End Region

#Region "Property"

        ''' <summary>アルゴリズム</summary>
        Public Property Algorithm() As String
            Get
                Return myAlgorithm
            End Get
            Set(ByVal Value As String)
                myAlgorithm = Value
            End Set
        End Property

        ''' <summary>公開鍵</summary>
        Public Property SubjectPublicKey() As String
            Get
                Return mySubjectPublicKey
            End Get
            Set(ByVal Value As String)
                mySubjectPublicKey = Value
            End Set
        End Property

        ''' <summary>発行者一意性ID</summary>
        Public Property IssuerUniqueID() As String
            Get
                Return myIssuerUniqueID
            End Get
            Set(ByVal Value As String)
                myIssuerUniqueID = Value
            End Set
        End Property

        ''' <summary>証明所有者一意性ID</summary>
        Public Property SubjectUniqueID() As String
            Get
                Return mySubjectUniqueID
            End Get
            Set(ByVal Value As String)
                mySubjectUniqueID = Value
            End Set
        End Property

        ''' <summary>拡張</summary>
        Public Property Extension() As String
            Get
                Return myExtension
            End Get
            Set(ByVal Value As String)
                myExtension = Value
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
        Public Function Copy() As CSubjectPublicKeyInfo
            ' Each string reference is assigned straight to the copy. Strings cannot be changed in
            ' place, so the copy and the original stay independent even though they share the same
            ' string objects.
            Dim wCopy As CSubjectPublicKeyInfo = New CSubjectPublicKeyInfo
            With wCopy
                .Algorithm = Me.Algorithm
                .SubjectPublicKey = Me.SubjectPublicKey
                .IssuerUniqueID = Me.IssuerUniqueID
                .SubjectUniqueID = Me.SubjectUniqueID
                .Extension = Me.Extension
            End With
            Return wCopy
        End Function

        ''' <summary>
        ''' オブジェクトが等しいかどうかを決定します。
        ''' </summary>
        ''' <param name="objInfo">比較対象のオブジェクト</param>
        ''' <returns>等しい場合はTrue, 等しくない場合はFalseを返す。</returns>
        Public Overloads Function Equals(ByVal objInfo As CSubjectPublicKeyInfo) As Boolean
            ' objInfo must not be Nothing. The five strings are checked in declaration order, and
            ' the first mismatch returns False. For example, an equal Algorithm with a different
            ' SubjectPublicKey returns False before IssuerUniqueID is looked at.
            With objInfo
                ' String.Equals is ordinal and case-sensitive. A Nothing value on this side
                ' throws, while a Nothing value only on objInfo's side makes it return False.
                If Not Me.Algorithm.Equals(.Algorithm) Then
                    Return False
                ElseIf Not Me.SubjectPublicKey.Equals(.SubjectPublicKey) Then
                    Return False
                ElseIf Not Me.IssuerUniqueID.Equals(.IssuerUniqueID) Then
                    Return False
                ElseIf Not Me.SubjectUniqueID.Equals(.SubjectUniqueID) Then
                    Return False
                ElseIf Not Me.Extension.Equals(.Extension) Then
                    Return False
                End If
            End With
            ' Reached only when all five strings matched exactly.
            Return True
        End Function

#End Region

    End Class

End Namespace
