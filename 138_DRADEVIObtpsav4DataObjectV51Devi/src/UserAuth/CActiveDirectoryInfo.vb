' Holds a single Active Directory domain name as an XML-serializable parameter object, with a Copy
' that builds a new instance carrying the same domain and an Equals overload that compares the
' domain strings.
Option Strict On
Option Explicit On

Imports System.Collections.Specialized
Imports DRADEVIO.bt.psa.v4.DataObjectUtility.CDataUtility
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v2.DataObject
Imports System.Text

Namespace UserAuth.Parameter

#Region "CActiveDirectoryInfo(DeviceInf.UserAuth)"

        ''' <summary>
        ''' Active Directoryパラメータクラス
        ''' </summary>
        ''' <remarks></remarks>
        <XmlType(TypeName:="ActiveDirectoryInfo")> _
        Public Class CActiveDirectoryInfo

#Region "プロパティ"

            ''' <summary>Active Directoryドメイン</summary>
            ''' <remarks></remarks>
            Private myActiveDirectoryDomain As String = ""
            ''' <summary>
            ''' The backing field starts as an empty string rather than Nothing, which Equals relies
            ''' on because it calls String.Equals on this value.
            ''' </summary>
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
            Public Function Copy() As CActiveDirectoryInfo
                Dim objInfo As New CActiveDirectoryInfo

                With objInfo
                    .ActiveDirectoryDomain = Me.ActiveDirectoryDomain
                End With

                ' VB names are case-insensitive, so copy here is the function's own name and this
                ' assignment sets the return value.
                copy = objInfo
            End Function

            ''' <summary>同じ内容かを確認する</summary>
            ''' <remarks>機能的に同じ内容かを比較する</remarks>
            Public Overloads Function Equals(ByVal objInfo As CActiveDirectoryInfo) As Boolean
                With objInfo
                    ' Ordinal, case-sensitive comparison, so domains differing only in letter case
                    ' are unequal.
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
