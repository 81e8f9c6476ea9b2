' Holds one Active Directory domain entry of the user-authentication parameters as three strings:
' an index, an entry flag kept as text, and the domain name. Copy produces an independent instance
' and Equals compares all three fields, so a new field must be added to both.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v2.DataObject


Namespace UserAuth.Parameter
    ''' <summary>Active DirectoryドメインDB情報</summary>
    <XmlType(TypeName:="ActiveDirectoryDomainInfo")> _
    Public Class CActiveDirectoryDomainInfo

#Region "メンバー変数"
        ' インデックス
        Private myIndex As String
        ''' <summary>
        ''' Entry flag stored as text; the constructor sets it to "False".
        ''' </summary>
        Private myEntry As String
        Private myActiveDirectoryDomain As String

#End Region

#Region "プロパティ"
        ''' <summary>
        ''' ActiveDirectoryDomainのインデックスプロパティ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Index() As String
            Get
                Return Me.myIndex
            End Get
            Set(ByVal value As String)
                Me.myIndex = value
            End Set
        End Property
        ''' <summary>
        ''' Entry情報プロパティ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Entry() As String
            Get
                Return Me.myEntry
            End Get
            Set(ByVal value As String)
                Me.myEntry = value
            End Set
        End Property

        ''' <summary>
        ''' ActiveDirectoryDomainプロパティ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ActiveDirectoryDomain() As String
            Get
                Return Me.myActiveDirectoryDomain
            End Get
            Set(ByVal value As String)
                Me.myActiveDirectoryDomain = value
            End Set
        End Property
#End Region

#Region "コンストラクタ"
        ''' <summary>
        ''' 初期データの値で初期化するコンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Index "1", Entry "False" and an empty domain give every field a value, so Equals can
            ' call String.Equals on each field of a fresh instance.
            Me.myIndex = "1"
            Me.myEntry = "False"
            Me.myActiveDirectoryDomain = ""
        End Sub
#End Region

#Region "メソッド"
        ''' <summary>
        ''' 同一データの複製作成
        ''' </summary>
        ''' <returns>複製されたオブジェクト</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CActiveDirectoryDomainInfo
            ' The three strings are assigned to the new instance, so later changes to either
            ' object's properties do not affect the other.
            Dim clone As New CActiveDirectoryDomainInfo
            With clone
                .Index = Me.Index
                .Entry = Me.Entry
                .ActiveDirectoryDomain = Me.ActiveDirectoryDomain
            End With
            Return clone
        End Function

        ''' <summary>
        ''' 同一データの比較
        ''' </summary>
        ''' <param name="objInfo">比較するActive Directoryドメイン情報</param>
        ''' <returns>true：同値、false：非同値</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CActiveDirectoryDomainInfo) As Boolean
            ' All three fields are compared with String.Equals, which is ordinal and
            ' case-sensitive, so "Domain" and "domain" differ.
            Dim dat As CActiveDirectoryDomainInfo = objInfo

            If Not Me.Index.Equals(dat.Index) Then
                Return False
            End If
            If Not Me.Entry.Equals(dat.Entry) Then
                Return False
            End If
            If Not Me.ActiveDirectoryDomain.Equals(dat.ActiveDirectoryDomain) Then
                Return False
            End If
            dat = Nothing
            Return True
        End Function
#End Region

    End Class
End Namespace
