' Defines two certificate data objects: a validity period held as two text fields, and a record of
' five text fields. Neither class parses or checks its values; each stores strings as given,
' defaulting to empty. Each offers Copy to build an independent instance and a typed Equals that
' compares every field as exact text. The validity class adds GetTerm, which joins its two bounds
' into one display string.
Namespace AdminInfo.Certificate
    <Xml.Serialization.XmlType(Namespace:="DataObjectV71.Device.AdminInfo.Certificate")> Public Class CCertificateInfValidity
        ''' <summary>
        ''' Kept as raw text; nothing in the class parses these bounds or checks their order.
        ''' </summary>
        Private mynotBefore As String = ""
        ''' <summary>
        ''' notBefore を取得/設定
        ''' </summary>
        Public Property notBefore() As String
            Get
                Return mynotBefore
            End Get
            Set(ByVal Value As String)
                mynotBefore = Value
            End Set
        End Property
        Private mynotAfter As String = ""
        ''' <summary>
        ''' notAfter を取得/設定
        ''' </summary>
        Public Property notAfter() As String
            Get
                Return mynotAfter
            End Get
            Set(ByVal Value As String)
                mynotAfter = Value
            End Set
        End Property

        Public Sub New()
        End Sub
        ''' <summary>
        ''' データオブジェクトのコピーを作成します。
        ''' </summary>
        ''' <returns>データオブジェクトのコピー</returns>
        Public Function Copy() As CCertificateInfValidity
            ' Field-by-field copy; strings are immutable, so sharing them leaves the copy
            ' independent.
            Dim objCopy As New CCertificateInfValidity
            With objCopy
                .notBefore = notBefore
                .notAfter = notAfter
            End With
            Return objCopy
        End Function
        ''' <summary>
        ''' 指定されたオブジェクトの内容と比較します。
        ''' </summary>
        ''' <returns>内容が等しい場合 True それ以外の場合 False</returns>
        Public Overloads Function Equals(ByVal objInfo As CCertificateInfValidity) As Boolean
            With objInfo
                ' String.Equals is ordinal and case-sensitive, so the same bound written in two
                ' formats compares unequal. A Nothing argument, or a bound set to Nothing, throws
                ' NullReferenceException.
                If (notBefore.Equals(.notBefore) = False) Then
                    Return False
                End If
                If (notAfter.Equals(.notAfter) = False) Then
                    Return False
                End If
            End With
            Return True
        End Function
        ''' <summary>
        ''' Joins the two bounds with " - " between them: notBefore "A" and notAfter "B" give "A -
        ''' B", and a fresh object gives " - ". It reads the fields directly, and VB's &amp;
        ''' operator turns a Nothing bound into empty text instead of failing.
        ''' </summary>
        Public Function GetTerm() As String
            Return (mynotBefore & " - " & mynotAfter)
        End Function
    End Class
    ''' <summary>
    ''' Five independent string fields, each stored as given and defaulting to empty; nothing here
    ''' parses or validates their contents.
    ''' </summary>
    <Xml.Serialization.XmlType(Namespace:="DataObjectV71.Device.AdminInfo.Certificate")> Public Class CSubjectPublicKeyInfo
        Private myAlgorithm As String = ""
        ''' <summary>
        ''' Algorithm を取得/設定
        ''' </summary>
        Public Property Algorithm() As String
            Get
                Return myAlgorithm
            End Get
            Set(ByVal Value As String)
                myAlgorithm = Value
            End Set
        End Property
        Private mySubjectPublicKey As String = ""
        ''' <summary>
        ''' SubjectPublicKey を取得/設定
        ''' </summary>
        Public Property SubjectPublicKey() As String
            Get
                Return mySubjectPublicKey
            End Get
            Set(ByVal Value As String)
                mySubjectPublicKey = Value
            End Set
        End Property
        Private myIssuerUniqueID As String = ""
        ''' <summary>
        ''' IssuerUniqueID
        ''' </summary>
        Public Property IssuerUniqueID() As String
            Get
                Return myIssuerUniqueID
            End Get
            Set(ByVal Value As String)
                myIssuerUniqueID = Value
            End Set
        End Property
        Private mySubjectUniqueID As String = ""
        ''' <summary>
        ''' SubjectUniqueID
        ''' </summary>
        Public Property SubjectUniqueID() As String
            Get
                Return mySubjectUniqueID
            End Get
            Set(ByVal Value As String)
                mySubjectUniqueID = Value
            End Set
        End Property
        Private myExtension As String = ""
        ''' <summary>
        ''' X509V3Extensions
        ''' </summary>
        Public Property Extension() As String
            Get
                Return myExtension
            End Get
            Set(ByVal Value As String)
                myExtension = Value
            End Set
        End Property

        Public Sub New()
        End Sub
        ''' <summary>
        ''' データオブジェクトのコピーを作成します。
        ''' </summary>
        ''' <returns>データオブジェクトのコピー</returns>
        Public Function Copy() As CSubjectPublicKeyInfo
            ' Copies all five fields; a field added to the class must also be added here and in
            ' Equals, or copies and comparisons will silently ignore it.
            Dim objCopy As New CSubjectPublicKeyInfo
            With objCopy
                .Algorithm = Algorithm
                .SubjectPublicKey = SubjectPublicKey
                .IssuerUniqueID = IssuerUniqueID
                .SubjectUniqueID = SubjectUniqueID
                .Extension = Extension
            End With
            Return objCopy
        End Function
        ''' <summary>
        ''' 指定されたオブジェクトの内容と比較します。
        ''' </summary>
        ''' <returns>内容が等しい場合 True それ以外の場合 False</returns>
        Public Overloads Function Equals(ByVal objInfo As CSubjectPublicKeyInfo) As Boolean
            With objInfo
                ' Fields are compared in declaration order with ordinal, case-sensitive
                ' String.Equals, returning False at the first difference. A Nothing argument, or a
                ' field set to Nothing, throws NullReferenceException.
                If (Algorithm.Equals(.Algorithm) = False) Then
                    Return False
                End If
                If (SubjectPublicKey.Equals(.SubjectPublicKey) = False) Then
                    Return False
                End If
                If (IssuerUniqueID.Equals(.IssuerUniqueID) = False) Then
                    Return False
                End If
                If (SubjectUniqueID.Equals(.SubjectUniqueID) = False) Then
                    Return False
                End If
                If (Extension.Equals(.Extension) = False) Then
                    Return False
                End If
            End With
            Return True
        End Function
    End Class
End Namespace
