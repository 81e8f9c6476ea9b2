' Holds a certificate's validity start and end as strings in the
' DataObjectV54.Device.AdminInfo.Certificate namespace; Copy and Equals work on both fields, and
' GetTerm joins them into one display string.
Imports System.Xml.Serialization

Namespace AdminInfo.Certificate

    ''' <summary>
    ''' [証明書有効期間情報クラス]
    ''' </summary>
    <XmlType(Namespace:="DataObjectV54.Device.AdminInfo.Certificate")> _
    Public Class CCertificateInfValidity

        ''' <summary>[証明書有効期間開始日]</summary>
        Private mynotBefore As String
        ''' <summary>[証明書有効期間終了日]</summary>
        Private mynotAfter As String


        ''' <summary>[証明書有効期間開始日]</summary>
        Public Property notBefore() As String
            Get
                Return mynotBefore
            End Get
            Set(ByVal value As String)
                mynotBefore = value
            End Set
        End Property

        ''' <summary>[証明書有効期間終了日]</summary>
        Public Property notAfter() As String
            Get
                Return mynotAfter
            End Get
            Set(ByVal value As String)
                mynotAfter = value
            End Set
        End Property

        ''' <summary>
        ''' Both bounds start empty so Equals and GetTerm can use them on a new instance without a
        ''' Nothing check.
        ''' </summary>
        Public Sub New()
            mynotBefore = ""
            mynotAfter = ""

        End Sub

        ''' <summary>
        ''' CCertificateInfValidityインスタンスの複製を作成する
        ''' </summary>
        ''' <returns>変更内容のコピーオブジェクト</returns>
        Public Function Copy() As CCertificateInfValidity

            Dim wRetWork As New CCertificateInfValidity

            With wRetWork
                ' Strings are immutable, so copying the references is enough for an independent
                ' clone.
                .notBefore = Me.notBefore
                .notAfter = Me.notAfter
            End With

            Return wRetWork
        End Function

        ''' <summary>
        ''' プロパティの値が等しいか比較する
        ''' </summary>
        ''' <param name="objInfo">比較対象のCCertificateInfValidityインスタンス</param>
        ''' <returns>比較結果（True:一致、False:不一致）</returns>
        Public Function Equals(ByVal objInfo As CCertificateInfValidity) As Boolean
            With objInfo
                ' This is an ordinal, case-sensitive text comparison; the bounds are not parsed,
                ' so two spellings of the same moment count as different.
                If Me.notBefore.Equals(.notBefore) = False Then Return False
                If Me.notAfter.Equals(.notAfter) = False Then Return False
            End With

            Return True
        End Function

        ''' <summary>
        ''' 証明書有効期間の取得
        ''' </summary>
        ''' <returns>証明書有効期間</returns>
        Public Function GetTerm() As String
            ' Joins start and end with " - " as given, without parsing or checking their order;
            ' for example, start "S" and end "E" give "S - E".
            Return Me.mynotBefore & " - " & Me.mynotAfter
        End Function
    End Class

End Namespace
