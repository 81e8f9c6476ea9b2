' Holds certificate data for XML mapping in two plain types: a validity period kept as a start
' string and an end string, and a public-key record of five strings for algorithm, key, issuer ID,
' subject ID and extension. Every field starts as an empty string and is stored and returned
' exactly as given, with no parsing or range check. Each type has a Copy that builds a new
' instance field by field, and an Equals that compares the strings ordinally and stops at the
' first difference. The validity type also joins its two ends into one display string in GetTerm.
Imports System

'*****************************************************************************
' DataObjectCertificateInfoクラス
'
Namespace AdminInfo.Certificate

#Region "DataObjectCertificateInfoオブジェクト"

    ''' <summary>有効期間</summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV611.Device.AdminInfo.Certificate")> _
    Public Class CCertificateInfValidity
        ''' <summary>
        ''' Both ends start as empty strings, not Nothing, so Equals can call String.Equals on them
        ''' for a freshly built object; a caller that assigns Nothing through a setter gives up that
        ''' guarantee.
        ''' </summary>
        Private mynotBefore As String = ""      '有効期間(開始)
        Private mynotAfter As String = ""       '有効期間(終了)

        ''' <summary>有効期間(開始)</summary>
        ''' <value>String型</value>
        ''' <returns>String型を返します</returns>
        Public Property notBefore() As String
            Get
                Return mynotBefore
            End Get
            Set(ByVal Value As String)
                mynotBefore = Value
            End Set
        End Property

        ''' <summary>有効期間(終了)</summary>
        ''' <value>String型</value>
        ''' <returns>String型を返します</returns>
        Public Property notAfter() As String
            Get
                Return mynotAfter
            End Get
            Set(ByVal Value As String)
                mynotAfter = Value
            End Set
        End Property

        '*****************************************************************************
        ' クラス         : CCertificateInfValidity
        ' 機能           : コンストラクタ
        ' 返り値         : なし
        ' 機能説明       : 新しいCCertificateInfValidityオブジェクトの初期化を行う
        ' 備考           : なし
        '*****************************************************************************
        Public Sub New()
            'なし
        End Sub

        '*****************************************************************************
        ' クラス         : CCertificateInfValidity
        ' 関数名         : Copy
        ' 機能           : 内容を別オブジェクトにコピー
        ' 返り値         : CCertificateInfValidityオブジェクト
        ' 機能説明       : 内容を別オブジェクトにコピーします。
        ' 備考           : なし
        '*****************************************************************************
        Public Function Copy() As CCertificateInfValidity
            ' The new object's fields begin empty from their initializers and are then
            ' overwritten; .NET strings are immutable, so sharing the same string references still
            ' yields an independent copy.
            Dim cInfo As New CCertificateInfValidity
            With cInfo
                .notBefore = Me.notBefore
                .notAfter = Me.notAfter
            End With
            Return cInfo
        End Function

        '*****************************************************************************
        ' クラス         : CCertificateInfValidity
        ' 関数名         : Equals
        ' 機能           : 値の比較
        ' 返り値         : True（同じ）, False（異なる）
        ' 機能説明       : clsに指定された情報と一致するかを返します。
        ' 備考           : なし
        '*****************************************************************************
        Public Function Equals(ByVal objInfo As CCertificateInfValidity) As Boolean
            ' objInfo must not be Nothing, since the With block reads its members directly.
            With objInfo
                ' String.Equals(String) is ordinal and case-sensitive, so "ab" against "AB" gives
                ' False; a Nothing on this side throws NullReferenceException, while a Nothing
                ' only on the other side just gives False.
                If (notBefore.Equals(.notBefore) = False) Then Return False
                If (notAfter.Equals(.notAfter) = False) Then Return False
            End With
            ' Reached only when both ends matched.
            Return True
        End Function

        '*****************************************************************************
        ' クラス         : CCertificateInfValidity
        ' 関数名         : GetTerm
        ' 機能           : 有効期間の文字列を取得
        ' 返り値         : 有効期間(開始 - 終了)
        ' 機能説明       : 有効期間(開始)と有効期間(終了)を連結して返します。
        ' 備考           : なし
        '*****************************************************************************
        Public Function GetTerm() As String

            ' Concatenates start, a spaced hyphen and end with no check on either value: notBefore
            ' "X" and notAfter "Y" give "X - Y", and a fresh object gives " - ". It reads the
            ' backing fields directly, which hold the same values the properties return.
            Return mynotBefore + " - " + mynotAfter
        End Function


    End Class

    ''' <summary>拡張情報</summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV611.Device.AdminInfo.Certificate")> _
    Public Class CSubjectPublicKeyInfo
        ''' <summary>
        ''' All five strings start empty so that Equals can call String.Equals on this side of a
        ''' freshly built object.
        ''' </summary>
        Private myAlgorithm As String = ""          '著名アルゴリズム
        Private mySubjectPublicKey As String = ""   '著名
        Private myIssuerUniqueID As String = ""     '発行者ID
        Private mySubjectUniqueID As String = ""    '利用者ID
        Private myExtension As String = ""          '拡張情報

        ''' <summary>著名アルゴリズム</summary>
        ''' <value>String型</value>
        ''' <returns>String型を返します</returns>
        Public Property Algorithm() As String
            Get
                Return myAlgorithm
            End Get
            Set(ByVal Value As String)
                myAlgorithm = Value
            End Set
        End Property

        ''' <summary>著名</summary>
        ''' <value>String型</value>
        ''' <returns>String型を返します</returns>
        Public Property SubjectPublicKey() As String
            Get
                Return mySubjectPublicKey
            End Get
            Set(ByVal Value As String)
                mySubjectPublicKey = Value
            End Set
        End Property

        ''' <summary>発行者ID</summary>
        ''' <value>String型</value>
        ''' <returns>String型を返します</returns>
        Public Property IssuerUniqueID() As String
            Get
                Return myIssuerUniqueID
            End Get
            Set(ByVal Value As String)
                myIssuerUniqueID = Value
            End Set
        End Property

        ''' <summary>利用者ID</summary>
        ''' <value>String型</value>
        ''' <returns>String型を返します</returns>
        Public Property SubjectUniqueID() As String
            Get
                Return mySubjectUniqueID
            End Get
            Set(ByVal Value As String)
                mySubjectUniqueID = Value
            End Set
        End Property

        ''' <summary>拡張情報</summary>
        ''' <value>String型</value>
        ''' <returns>String型を返します</returns>
        Public Property Extension() As String
            Get
                Return myExtension
            End Get
            Set(ByVal Value As String)
                myExtension = Value
            End Set
        End Property

        '*****************************************************************************
        ' クラス         : CSubjectPublicKeyInfo
        ' 機能           : コンストラクタ
        ' 返り値         : なし
        ' 機能説明       : 新しいCSubjectPublicKeyInfoオブジェクトの初期化を行う
        ' 備考           : なし
        '*****************************************************************************
        Public Sub New()
            'なし
        End Sub

        '*****************************************************************************
        ' クラス         : CSubjectPublicKeyInfo
        ' 関数名         : Copy
        ' 機能           : 内容を別オブジェクトにコピー
        ' 返り値         : CSubjectPublicKeyInfoオブジェクト
        ' 機能説明       : 内容を別オブジェクトにコピーします。
        ' 備考           : なし
        '*****************************************************************************
        Public Function Copy() As CSubjectPublicKeyInfo
            ' Copies each of the five strings into a fresh instance; the setters only store, so
            ' the order of assignment does not matter and the result shares no mutable state with
            ' the source.
            Dim cInfo As New CSubjectPublicKeyInfo
            With cInfo
                .Algorithm = Me.Algorithm
                .SubjectPublicKey = Me.SubjectPublicKey
                .IssuerUniqueID = Me.IssuerUniqueID
                .SubjectUniqueID = Me.SubjectUniqueID
                .Extension = Me.Extension
            End With
            Return cInfo
        End Function

        '*****************************************************************************
        ' クラス         : CSubjectPublicKeyInfo
        ' 関数名         : Equals
        ' 機能           : 値の比較
        ' 返り値         : True（同じ）, False（異なる）
        ' 機能説明       : clsに指定された情報と一致するかを返します。
        ' 備考           : なし
        '*****************************************************************************
        Public Function Equals(ByVal objInfo As CSubjectPublicKeyInfo) As Boolean
            ' objInfo must not be Nothing. Fields are checked in declaration order, and the first
            ' ordinal mismatch returns False without reading the rest; for example, differing
            ' Algorithm values end the comparison before the key is looked at.
            With objInfo
                If Me.Algorithm.Equals(.Algorithm) = False Then Return False
                If Me.SubjectPublicKey.Equals(.SubjectPublicKey) = False Then Return False
                If Me.IssuerUniqueID.Equals(.IssuerUniqueID) = False Then Return False
                If Me.SubjectUniqueID.Equals(.SubjectUniqueID) = False Then Return False
                If Me.Extension.Equals(.Extension) = False Then Return False
            End With
            ' All five strings matched exactly, including case.
            Return True
        End Function

    End Class


#End Region


End Namespace
