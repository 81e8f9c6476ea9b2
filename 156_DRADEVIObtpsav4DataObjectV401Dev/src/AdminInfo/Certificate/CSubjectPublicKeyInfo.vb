' Holds five strings describing a certificate's subject public key and related fields: algorithm,
' key, issuer and subject unique IDs, and extension. It is serialized under the certificate XML
' namespace. All fields start as the empty string and are stored exactly as set, without decoding.
' Copy copies all five into a new instance. Equals compares them in a fixed order and stops at the
' first mismatch.
Namespace AdminInfo.Certificate
    <System.Serializable(), _
          System.Xml.Serialization.XmlType(Namespace:="DataObjectV401.Device.AdminInfo.Certificate")> _
    Public Class CSubjectPublicKeyInfo

#Region "メンバー"

        ''' <summary>
        ''' The algorithm is kept as free text, and nothing validates it against known algorithm
        ''' names.
        ''' </summary>
        Private myAlgorithm As String = ""
        Public Property Algorithm() As String
            Get
                Return myAlgorithm
            End Get
            Set(value As String)
                myAlgorithm = value
            End Set
        End Property

        ''' <summary>
        ''' The key is held as a string. Its encoding is not checked here, so equality depends on
        ''' the exact text, including case.
        ''' </summary>
        Private mySubjectPublicKey As String = ""
        Public Property SubjectPublicKey() As String
            Get
                Return mySubjectPublicKey
            End Get
            Set(value As String)
                mySubjectPublicKey = value
            End Set
        End Property


        ''' <summary>
        ''' Empty by default. An empty value compares equal only to another empty value.
        ''' </summary>
        Private myIssuerUniqueID As String = ""
        Public Property IssuerUniqueID() As String
            Get
                Return myIssuerUniqueID
            End Get
            Set(value As String)
                myIssuerUniqueID = value
            End Set
        End Property

        Private mySubjectUniqueID As String = ""
        Public Property SubjectUniqueID() As String
            Get
                Return mySubjectUniqueID
            End Get
            Set(value As String)
                mySubjectUniqueID = value
            End Set
        End Property

        ''' <summary>
        ''' The extension is a single string. Any structure inside it is not interpreted here.
        ''' </summary>
        Private myExtension As String = ""
        Public Property Extension() As String
            Get
                Return myExtension
            End Get
            Set(value As String)
                myExtension = value
            End Set
        End Property

#End Region

#Region "コンストラクタ"
#End Region

#Region "コピー処理"
        ''' <summary>
        ''' コピー処理
        ''' </summary>
        ''' <returns>コピーオブジェクト</returns>
        ''' <remarks>インスタンスをコピーする</remarks>
        Public Function Copy() As CSubjectPublicKeyInfo

            ' A new instance starts with all five fields empty, and each one is then overwritten
            ' from this instance.
            Dim objCopy As New CSubjectPublicKeyInfo

            With objCopy
                .Algorithm = Me.Algorithm
                .SubjectPublicKey = Me.SubjectPublicKey
                .IssuerUniqueID = Me.IssuerUniqueID
                .SubjectUniqueID = Me.SubjectUniqueID
                ' All five fields are copied. A field added to this class later has to be added
                ' here, and in Equals, or copies and comparisons will silently skip it.
                .Extension = Me.Extension
            End With

            Return objCopy

        End Function
#End Region

#Region "等価処理"
        ''' <summary>
        ''' オブジェクトの等価比較処理
        ''' </summary>
        ''' <param name="objInfo">比較対照となるオブジェクト</param>
        ''' <returns>等価判別結果(等価:True、非等価:False)</returns>
        ''' <remarks>
        ''' <para>作成情報：2013/06/18</para>
        ''' <para>更新情報：</para>
        ''' </remarks>
        Public Overloads Function Equals(ByVal objInfo As CSubjectPublicKeyInfo) As Boolean

            ' objInfo is not checked for Nothing. It must be non-null, and every string on this
            ' instance must be non-null, because Equals is called on each one.
            With objInfo

                'サブジェクト公開鍵
                If Me.Algorithm.Equals(.Algorithm) = False Then Return False '公開鍵情報アルゴリズム公開鍵の種類
                ' The key is compared as exact ordinal text, so the same key in differently cased
                ' hex would count as unequal.
                If Me.SubjectPublicKey.Equals(.SubjectPublicKey) = False Then Return False  '公開鍵
                If Me.IssuerUniqueID.Equals(.IssuerUniqueID) = False Then Return False '発行者固有ID  
                If Me.SubjectUniqueID.Equals(.SubjectUniqueID) = False Then Return False   'サブジェクト固有ID
                If Me.Extension.Equals(.Extension) = False Then Return False      '拡張形式

            End With

            ' This line is reached only after all five fields matched.
            Return True

        End Function
#End Region

    End Class

End Namespace
