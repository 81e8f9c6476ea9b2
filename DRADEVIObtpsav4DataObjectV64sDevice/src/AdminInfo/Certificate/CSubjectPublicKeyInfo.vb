' Holds the subject public key fields of a certificate as plain strings so that they can be
' serialized to XML under the namespace given by the XmlType attribute. Each field starts as an
' empty string rather than Nothing. That lets Copy and Equals read every property of a freshly
' built instance without a null check. Copy builds an independent instance field by field, and
' Equals compares two instances field by field in a fixed order.
Option Strict On
Imports System.Xml.Serialization
Namespace AdminInfo.Certificate


    ''' <summary>
    ''' 証明書情報（subjectPublicKeyInfo）定義
    ''' </summary>
    ''' <remarks></remarks>
    ''' <history>
    ''' 2017/08/19 DataObjectV64s new 
    ''' </history>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV64s.Device.AdminInfo.Certificate")> _
    Public Class CSubjectPublicKeyInfo

        ''' <summary>
        ''' The empty default means two newly constructed instances compare equal under Equals
        ''' before any field is set.
        ''' </summary>
        Private myAlgorithm As String = ""
        Public Property Algorithm As String
            Get
                Return Me.myAlgorithm
            End Get
            Set(ByVal value As String)
                Me.myAlgorithm = value
            End Set
        End Property

        Private mySubjectPublicKey As String = ""
        Public Property SubjectPublicKey As String
            Get
                Return Me.mySubjectPublicKey
            End Get
            Set(ByVal value As String)
                Me.mySubjectPublicKey = value
            End Set
        End Property

        Private myIssuerUniqueID As String = ""
        Public Property IssuerUniqueID As String
            Get
                Return Me.myIssuerUniqueID
            End Get
            Set(ByVal value As String)
                Me.myIssuerUniqueID = value
            End Set
        End Property

        Private mySubjectUniqueID As String = ""
        Public Property SubjectUniqueID As String
            Get
                Return Me.mySubjectUniqueID
            End Get
            Set(ByVal value As String)
                Me.mySubjectUniqueID = value
            End Set
        End Property

        Private myExtension As String = ""
        Public Property Extension As String
            Get
                Return Me.myExtension
            End Get
            Set(ByVal value As String)
                Me.myExtension = value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        ''' <history>
        ''' 2017/08/19 new
        ''' </history>
        Public Sub New()

        End Sub

        ''' <summary>
        ''' コピー
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' <history>
        ''' 2017/08/19 new
        ''' </history>
        Public Function Copy() As CSubjectPublicKeyInfo
            ' Strings are immutable in .NET, so assigning each property gives the copy the same
            ' values, and later edits to one instance never reach the other.
            Dim wNewInstance As New CSubjectPublicKeyInfo()
            With wNewInstance
                .Algorithm = Me.Algorithm
                .SubjectPublicKey = Me.SubjectPublicKey
                .IssuerUniqueID = Me.IssuerUniqueID
                .SubjectUniqueID = Me.SubjectUniqueID
                .Extension = Me.Extension
            End With
            Return wNewInstance
        End Function

        ''' <summary>
        ''' 同一判定
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' <history>
        ''' 2017/08/19 new
        ''' </history>
        Public Overloads Function Equals(ByVal objInfo As CSubjectPublicKeyInfo) As Boolean
            ' The argument is dereferenced inside the With block, so callers must pass an
            ' instance. This is an Overloads method, not an override, so only calls whose argument
            ' is typed as CSubjectPublicKeyInfo reach it, while Equals(Object) keeps the reference
            ' equality inherited from Object.
            With objInfo

                ' String.Equals is ordinal and case-sensitive, and the method returns at the first
                ' mismatch. So Algorithm values that differ only in letter case give False without
                ' the later fields being read. A property on this side must not be Nothing, since
                ' Equals is called on it, but a Nothing on the argument side simply yields False.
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
