' Holds a certificate's validity period as two free-form strings, the start and end bounds, with
' copy, compare and a display helper. Nothing here parses the text, so it is kept exactly as set.
Namespace AdminInfo.Certificate

' CCertificateInfValidity クラス定義
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV521.Device.AdminInfo.Certificate")> Public Class CCertificateInfValidity

#Region "プライベート変数"
    ''' <summary>
    ''' Both fields start as empty strings, so Equals and GetTerm work on a new instance.
    ''' </summary>
    Private mynotBefore As String
    Private mynotAfter As String
#End Region

#Region "プロパティ"
    ''' <summary>Validity notBefore</summary>
    Public Property notBefore() As String
        Get
            Return mynotBefore
        End Get
        Set(ByVal Value As String)
            mynotBefore = Value
        End Set
    End Property

    ''' <summary>Validity notAfter</summary>
    Public Property notAfter() As String
        Get
            Return mynotAfter
        End Get
        Set(ByVal Value As String)
            mynotAfter = Value
        End Set
    End Property
#End Region

#Region "コンストラクター(CCertificateInfValidity)"
    ''' <summary>コンストラクター</summary>
    Public Sub New()
        mynotBefore = ""
        mynotAfter = ""
    End Sub
#End Region

#Region "パブリックメソッド"
    ' オペレータ＝のオーバーロードをできないのでメソッドとして代用 
    ''' <summary>インスタンスが保有するデータをコピーしたインスタンスを生成します</summary>
    ''' <returns>コピーが生成したインスタンス</returns>
    Public Function Copy() As CCertificateInfValidity
        Dim objCopy As New CCertificateInfValidity()
        With objCopy
            .notBefore = notBefore
            .notAfter = notAfter
        End With
        Return objCopy
    End Function

    ''' <summary>比較用イコールメソッド</summary>
    ''' <returns>True==一致、False==不一致</returns>
    Public Overloads Function Equals(ByVal objInfo As CCertificateInfValidity) As Boolean

        With objInfo
            ' This is an exact text comparison, so the same moment written in two formats counts
            ' as different.
            If Not notBefore.Equals(.notBefore) Then Return False
            If Not notAfter.Equals(.notAfter) Then Return False
        End With
        Return True
    End Function

    ''' <summary>有効期限を出力</summary>
    ''' <remarks>文字列を直接かえしている</remarks>
    Public Function GetTerm() As String
        ' Joins the two fields with a spaced dash without checking them, for example "X" and "Y"
        ' give "X - Y".
        Return mynotBefore & " - " & mynotAfter
    End Function

#End Region

End Class

End Namespace
