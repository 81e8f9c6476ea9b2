' Groups a list of IPsec-SA settings with a lifetime in seconds, kept as text, for XML
' serialization. The constructor gives a fresh object a new list and a lifetime of 3600 seconds.
' Copy and Equals handle both parts, handing the list to its own Copy and Equals.
Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter

    <XmlType(TypeName:="IpsecSa")> _
    Public Class CIpsecSa

#Region " メンバー変数 "

        ''' <summary>
        ''' Copy and Equals call methods on this list without checking it, so it must not be set to
        ''' Nothing.
        ''' </summary>
        Private myIpsecSaInfoList As CIpsecSaInfoList       'CIpsecSaInfoList オブジェクト
        Private myScrapTime As String                       '有効時間(秒)

#End Region

#Region "プロパティ"
        ''' <summary>
        ''' IPSec-SA情報
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property IpsecSaInfoList() As CIpsecSaInfoList
            Get
                Return Me.myIpsecSaInfoList
            End Get
            Set(ByVal Value As CIpsecSaInfoList)
                Me.myIpsecSaInfoList = Value
            End Set
        End Property

        ''' <summary>
        ''' 有効時間(秒)
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ScrapTime() As String
            Get
                Return Me.myScrapTime
            End Get
            Set(ByVal Value As String)
                Me.myScrapTime = Value
            End Set
        End Property

#End Region

        ''' <summary>
        ''' コンストラクタ : インスタンスを初期化します。
        ''' </summary>
        ''' <remarks>初期値：プロパティ値を初期値に設定する</remarks>
        Public Sub New()
            Me.myIpsecSaInfoList = New CIpsecSaInfoList()
            ' 3600 seconds is one hour. Like the field, the value is text, so Equals treats "3600"
            ' and "03600" as different.
            Me.myScrapTime = "3600"
        End Sub

        ''' <summary>
        ''' オブジェクトのコピーを作成します。
        ''' </summary>
        ''' <returns>コピーしたオブジェクト</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CIpsecSa
            Dim objValue As New CIpsecSa()

            With objValue
                ' The list goes through its own Copy, while ScrapTime, an immutable string, is
                ' assigned directly.
                .IpsecSaInfoList = Me.IpsecSaInfoList.Copy()
                .ScrapTime = Me.ScrapTime
            End With

            Return objValue
        End Function

        ''' <summary>
        ''' オブジェクトの内容を比較します。
        ''' </summary>
        ''' <param name="objInfo">対象オブジェクト</param>
        ''' <returns>true:同一／false:異なる</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CIpsecSa) As Boolean
            ' Checks the list before the lifetime and stops at the first difference. objInfo must
            ' not be Nothing, and Me's ScrapTime must be non-Nothing because String.Equals is
            ' called on it.
            With objInfo
                ' Ipsec-SAリストオブジェクト
                If Me.IpsecSaInfoList.Equals(.IpsecSaInfoList) = False Then
                    Return False
                End If
                ' 有効時間(秒)
                If Me.ScrapTime.Equals(.ScrapTime) = False Then
                    Return False
                End If
            End With

            Return True
        End Function

    End Class

End Namespace
