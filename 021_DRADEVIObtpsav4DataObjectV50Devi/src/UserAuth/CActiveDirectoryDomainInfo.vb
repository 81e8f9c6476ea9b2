' Stores one Active Directory domain entry as three strings: an index, a registration flag and the
' domain name. Every value is kept as text, including the flag, which starts as the result of
' CStr(False). Comparisons therefore act on the exact text rather than on the meaning.
' CActiveDirectoryDomainInfoList calls Copy and Equals on each entry in turn.
Option Strict On
Option Explicit On

Imports System.Collections.Specialized
Imports DRADEVIO.bt.psa.v4.DataObjectUtility.CDataUtility
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v2.DataObject
Imports System.Text

Namespace UserAuth.Parameter

#Region "CActiveDirectoryDomainInfo(DeviceInf.UserAuth)"

        ''' <summary>
        ''' Active Directory　ドメイン情報パラメータクラス
        ''' </summary>
        ''' <remarks></remarks>
        <XmlType(TypeName:="ActiveDirectoryDomainInfo")> _
        Public Class CActiveDirectoryDomainInfo

#Region "プロパティ"

            ''' <summary>インデックス番号</summary>
            ''' <remarks></remarks>
            Private myIndex As String = "1"
            ''' <summary>
            ''' Accepts any string. Nothing checks that it holds a number.
            ''' </summary>
            Public Property Index() As String
                Get
                    Return Me.myIndex
                End Get
                Set(ByVal value As String)
                    Me.myIndex = value
                End Set
            End Property

            ''' <summary>登録フラグ</summary>
            ''' <remarks></remarks>
            Private myEntry As String = CStr(False)
            ''' <summary>
            ''' The flag is a string, so Equals treats "False" and "false" as different values.
            ''' </summary>
            Public Property Entry() As String
                Get
                    Return Me.myEntry
                End Get
                Set(ByVal value As String)
                    Me.myEntry = value
                End Set
            End Property

            ''' <summary>Active Directoryドメイン</summary>
            ''' <remarks></remarks>
            Private myActiveDirectoryDomain As String = ""
            Public Property ActiveDirectoryDomain() As String
                Get
                    Return Me.myActiveDirectoryDomain
                End Get
                Set(ByVal value As String)
                    Me.myActiveDirectoryDomain = value
                End Set
            End Property

#End Region

#Region "インスタンス化"
            ''' <summary>オブジェクト構築<summary>
            ''' <remarks>メンバーの初期化を行ないます。</remarks>
            Sub New()
            End Sub
#End Region

#Region "コピー／比較"
            ''' <summary>インスタンスをコピーする</summary>
            ''' <remarks>インスタンスをコピーし、新しいインスタンスを作成します。</remarks>
            Public Function Copy() As CActiveDirectoryDomainInfo
                ' Builds a new instance and assigns this one's three strings to it. Strings are
                ' immutable, so later edits to either object stay separate.
                Dim objInfo As New CActiveDirectoryDomainInfo

                With objInfo
                    .Index = Me.Index
                    .Entry = Me.Entry
                    .ActiveDirectoryDomain = Me.ActiveDirectoryDomain
                End With

                ' Assigning to the function name sets the return value. VB names are
                ' case-insensitive, so copy refers to Copy.
                copy = objInfo
            End Function

            ''' <summary>同じ内容かを確認する</summary>
            ''' <remarks>機能的に同じ内容かを比較する</remarks>
            Public Overloads Function Equals(ByVal objInfo As CActiveDirectoryDomainInfo) As Boolean
                ' objInfo must not be Nothing, and none of this instance's strings may be Nothing,
                ' because Equals is called on them.
                With objInfo
                    If Not Me.Index.Equals(.Index) Then
                        Return False
                    End If
                    If Not Me.Entry.Equals(.Entry) Then
                        Return False
                    End If
                    ' Domain names are compared ordinally and case-sensitively, so "CORP" and
                    ' "corp" are unequal.
                    If Not Me.ActiveDirectoryDomain.Equals(.ActiveDirectoryDomain) Then
                        Return False
                    End If
                End With
                Return True
            End Function

#End Region

        End Class
#End Region
End Namespace
