' Holds the reusable time of an Active Directory service ticket as text, serialized to XML under
' the type name ActiveDirectoryTicket. Copy duplicates the value into a new instance and Equals
' compares it.
Option Strict On
Option Explicit On

Imports System.Xml.Serialization

Namespace UserAuth.Parameter

    ''' <summary>
    '''  Active Directoryサービスチケットクラスです
    ''' </summary>
    <XmlType(TypeName:="ActiveDirectoryTicket")> _
    Public Class CActiveDirectoryTicket

#Region "public property"

        ''' <summary>再利用可能な時間</summary>
        Public Property [ReusableTime]() As String
            Get
                Return myReusableTime
            End Get
            Set(ByVal value As String)
                myReusableTime = value
            End Set
        End Property

#End Region

#Region "private property"
        ''' <summary>
        ''' Kept as text and empty by default; no parsing or unit is applied to it here.
        ''' </summary>
        Private myReusableTime As String = ""

#End Region

#Region "コンストラクタ"

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
            ' 初期化
            MyBase.New()
        End Sub

#End Region

#Region "public Method"
        ''' <summary>
        ''' クラス内のコピーメソッド
        ''' </summary>
        ''' <returns>コピーされたオブジェクト</returns>
        Public Function Copy() As CActiveDirectoryTicket
            '// コピー生成
            Dim objInfo As New CActiveDirectoryTicket
            '// コピー
            With objInfo
                ' Assigning the string is enough for a full copy, since strings are immutable.
                .ReusableTime = ReusableTime
            End With
            Return (objInfo)
        End Function

        ''' <summary>
        ''' クラス内の比較メソッド
        ''' </summary>
        ''' <param name="objInfo">比較するオブジェクト</param>
        ''' <returns>比較結果</returns>
        Public Overloads Function Equals(ByVal objInfo As CActiveDirectoryTicket) As Boolean
            '// 比較
            With objInfo
                ' String.Equals compares ordinally, so "10" and "010" count as different times.
                If Not ReusableTime.Equals(.ReusableTime) Then
                    Return False
                End If
            End With
            Return True
        End Function
#End Region

    End Class

End Namespace
