' Carries the public-key fields of a certificate as five strings, all set to empty text by the
' constructor, so a new instance can be copied and compared at once. Copy duplicates the five
' values into a new instance through the public setters. Equals compares them in declaration order
' with ordinal, case-sensitive String.Equals and returns False at the first difference. Because
' every value is a String, Copy needs no per-field Copy calls, unlike the container classes above
' that copy child objects.
Namespace AdminInfo.Certificate

    ''' <summary>
    ''' 公開鍵情報
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV515s.Device.AdminInfo.Certificate")> _
    Public Class CSubjectPublicKeyInfo

#Region "プロパティ"

        ''' <summary>
        ''' 公開鍵アルゴリズム
        ''' </summary>
        ''' <remarks></remarks>
        Private myAlgorithm As String
        ''' <summary>
        ''' The string is stored exactly as given; nothing here validates or normalizes it. Two
        ''' spellings of one algorithm name therefore compare as different.
        ''' </summary>
        Public Property Algorithm() As String
            Get
                Return myAlgorithm
            End Get
            Set(ByVal value As String)
                myAlgorithm = value
            End Set
        End Property

        ''' <summary>
        ''' 公開鍵
        ''' </summary>
        ''' <remarks></remarks>
        Private mySubjectPublicKey As String
        ''' <summary>
        ''' Equals compares this text character by character. Any difference in formatting, such as
        ''' whitespace or letter case, makes two otherwise identical keys unequal.
        ''' </summary>
        Public Property SubjectPublicKey() As String
            Get
                Return mySubjectPublicKey
            End Get
            Set(ByVal value As String)
                mySubjectPublicKey = value
            End Set
        End Property

        ''' <summary>
        ''' 発行者固有ID
        ''' </summary>
        ''' <remarks></remarks>
        Private myIssuerUniqueID As String
        Public Property IssuerUniqueID() As String
            Get
                Return myIssuerUniqueID
            End Get
            Set(ByVal value As String)
                myIssuerUniqueID = value
            End Set
        End Property

        ''' <summary>
        ''' 所有者固有ID
        ''' </summary>
        ''' <remarks></remarks>
        Private mySubjectUniqueID As String
        Public Property SubjectUniqueID() As String
            Get
                Return mySubjectUniqueID
            End Get
            Set(ByVal value As String)
                mySubjectUniqueID = value
            End Set
        End Property

        ''' <summary>
        ''' 拡張情報
        ''' </summary>
        ''' <remarks></remarks>
        Private myExtension As String
        Public Property Extension() As String
            Get
                Return myExtension
            End Get
            Set(ByVal value As String)
                myExtension = value
            End Set
        End Property
#End Region

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Initializing every field to non-Nothing lets Equals call String.Equals on this side
            ' without a NullReferenceException. A setter given Nothing removes that guarantee for
            ' its field.
            myAlgorithm = ""
            mySubjectPublicKey = ""
            myIssuerUniqueID = ""
            mySubjectUniqueID = ""
            myExtension = ""
        End Sub

        ''' <summary>
        ''' クラス内容 コピー機能
        ''' </summary>
        ''' <returns>コピー内容 クラス</returns>
        ''' <remarks></remarks>
        Public Function Copy() As Device.AdminInfo.Certificate.CSubjectPublicKeyInfo
            ' Strings are immutable, so sharing the same String references between the two
            ' instances still leaves them independent.
            Dim sTemp As New Device.AdminInfo.Certificate.CSubjectPublicKeyInfo
            With sTemp
                .Algorithm = Me.Algorithm
                .SubjectPublicKey = Me.SubjectPublicKey
                .IssuerUniqueID = Me.IssuerUniqueID
                .SubjectUniqueID = Me.SubjectUniqueID
                .Extension = Me.Extension
            End With
            Return sTemp

        End Function

        ''' <summary>
        ''' クラス比較
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As Device.AdminInfo.Certificate.CSubjectPublicKeyInfo) As Boolean
            ' objInfo itself must not be Nothing. A Nothing field on objInfo's side just yields
            ' False, because String.Equals returns False for a Nothing argument.
            With objInfo
                If Me.Algorithm.Equals(.Algorithm) = False Then
                    Return False
                End If
                If Me.SubjectPublicKey.Equals(.SubjectPublicKey) = False Then
                    Return False
                End If
                If Me.IssuerUniqueID.Equals(.IssuerUniqueID) = False Then
                    Return False
                End If
                If Me.SubjectUniqueID.Equals(.SubjectUniqueID) = False Then
                    Return False
                End If
                If Me.Extension.Equals(.Extension) = False Then
                    Return False
                End If
            End With

            Return True
        End Function
    End Class
End Namespace
