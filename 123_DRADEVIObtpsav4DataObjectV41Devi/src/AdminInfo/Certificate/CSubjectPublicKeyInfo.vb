' Holds the public-key part of a certificate as five strings: algorithm, key, issuer and subject
' unique IDs, and an extension field. Every field starts as an empty string and is stored exactly
' as set, with no parsing or decoding. Copy duplicates all five values into a new instance, and
' Equals compares them one by one in declaration order, stopping at the first difference. Because
' every member is a string, a copy shares no mutable state with the original.
Imports System.Xml.Serialization

Namespace AdminInfo.Certificate
#Region "CSubjectPublicKeyInfo Class"
    ''' <summary>証明書の公開鍵情報クラス</summary>
    <XmlType(Namespace:="DataObjectV41.Device.AdminInfo.Certificate")> _
    Public Class CSubjectPublicKeyInfo

#Region "Field"
        ''' <summary>アルゴリズム</summary>
        Private myAlgorithm As String = ""
        ''' <summary>公開鍵</summary>
        Private mySubjectPublicKey As String = ""
        ''' <summary>発行者ユニークID</summary>
        Private myIssuerUniqueID As String = ""
        ''' <summary>主体者ユニークID</summary>
        Private mySubjectUniqueID As String = ""
        ''' <summary>拡張領域</summary>
        Private myExtension As String = ""
#End Region

#Region "Property"
        ''' <summary>アルゴリズム</summary>
        Public Property Algorithm() As String
            Get
                Return myAlgorithm
            End Get
            Set(ByVal value As String)
                myAlgorithm = value
            End Set
        End Property

        ''' <summary>公開鍵</summary>
        Public Property SubjectPublicKey() As String
            Get
                Return mySubjectPublicKey
            End Get
            Set(ByVal value As String)
                ' No format is enforced; whatever text the caller supplies for the key is kept as
                ' is and later compared character by character by Equals.
                mySubjectPublicKey = value
            End Set
        End Property

        ''' <summary>発行者ユニークID</summary>
        Public Property IssuerUniqueID() As String
            Get
                Return myIssuerUniqueID
            End Get
            Set(ByVal value As String)
                myIssuerUniqueID = value
            End Set
        End Property

        ''' <summary>主体者ユニークID</summary>
        Public Property SubjectUniqueID() As String
            Get
                Return mySubjectUniqueID
            End Get
            Set(ByVal value As String)
                mySubjectUniqueID = value
            End Set
        End Property

        ''' <summary>拡張領域</summary>
        Public Property Extension() As String
            Get
                Return myExtension
            End Get
            Set(ByVal value As String)
                myExtension = value
            End Set
        End Property
#End Region

#Region "Constructor"
#End Region

#Region "Method"

#Region "Copy"
        ''' <summary>
        ''' 証明書の公開鍵情報クラスのコピーを作成
        ''' </summary>
        ''' <returns>証明書の公開鍵情報クラスコピーのインスタンス</returns>
        Public Function Copy() As CSubjectPublicKeyInfo

            ' The new instance starts with five empty strings, and all of them are overwritten
            ' below, so no default value is left in the copy.
            Dim resCopy As New CSubjectPublicKeyInfo

            With resCopy

                .Algorithm = Me.Algorithm
                .SubjectPublicKey = Me.SubjectPublicKey
                .IssuerUniqueID = Me.IssuerUniqueID
                .SubjectUniqueID = Me.SubjectUniqueID
                .Extension = Me.Extension

            End With

            Return resCopy

        End Function
#End Region

#Region "Compare"
        ''' <summary>
        ''' 証明書の公開鍵情報クラスの比較を行う
        ''' </summary>
        ''' <param name="objInfo">比較対象のインスタンス</param>
        ''' <returns>True/False</returns>
        Public Function Equals(ByVal objInfo As CSubjectPublicKeyInfo) As Boolean

            ' The argument is read without a Nothing check, so Equals(Nothing) raises
            ' NullReferenceException.
            With objInfo

                ' Each check is an ordinal, case-sensitive String.Equals, so the same key text in
                ' upper and lower case counts as different, and the first differing field ends the
                ' method with False.
                If Not Algorithm.Equals(.Algorithm) Then

                    Return False

                End If

                If Not SubjectPublicKey.Equals(.SubjectPublicKey) Then

                    Return False

                End If

                If Not IssuerUniqueID.Equals(.IssuerUniqueID) Then

                    Return False

                End If

                If Not SubjectUniqueID.Equals(.SubjectUniqueID) Then

                    Return False

                End If

                If Not Extension.Equals(.Extension) Then

                    Return False

                End If

            End With

            ' True means all five strings matched exactly. This overload does not override
            ' Object.Equals(Object), so calls made through an Object reference use reference
            ' equality instead.
            Return True

        End Function
#End Region

#End Region

    End Class
#End Region
End Namespace
