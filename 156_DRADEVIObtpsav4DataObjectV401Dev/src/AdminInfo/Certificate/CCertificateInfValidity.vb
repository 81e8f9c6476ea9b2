' Holds a certificate's validity window as two plain strings, notBefore and notAfter, with no
' parsing into dates. Copy duplicates both strings. Equals compares them as exact text. GetTerm
' joins them into one display string with " - " between them. Because nothing interprets the
' values, two strings that describe the same moment in different formats count as different.
Namespace AdminInfo.Certificate
    ''' <summary>
    ''' 証明書有効期限情報クラス
    ''' </summary>
    ''' <remarks>
    ''' <para>作成情報：20130704</para>
    ''' <para>更新情報：</para>
    ''' </remarks>
    <System.Serializable(), _
          System.Xml.Serialization.XmlType(Namespace:="DataObjectV401.Device.AdminInfo.Certificate")> _
    Public Class CCertificateInfValidity

#Region "メンバー"

        ''' <summary>
        ''' 発行年月日
        ''' </summary>
        ''' <remarks></remarks>
        Private mynotBefore As String = ""
        ''' <summary>
        ''' Stored as text, not as a date. Whatever format the source supplies is kept unchanged.
        ''' </summary>
        Public Property notBefore() As String
            Get
                Return mynotBefore
            End Get
            Set(ByVal Value As String)
                mynotBefore = Value
            End Set
        End Property

        ''' <summary>
        ''' 期限年月日
        ''' </summary>
        ''' <remarks></remarks>
        Private mynotAfter As String = ""
        ''' <summary>
        ''' Like notBefore, this is unparsed text. No check ensures it comes after notBefore.
        ''' </summary>
        Public Property notAfter() As String
            Get
                Return mynotAfter
            End Get
            Set(ByVal Value As String)
                mynotAfter = Value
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
        Public Function Copy() As CCertificateInfValidity

            Dim objCopy As New CCertificateInfValidity

            With objCopy
                ' Strings are immutable, so copying the references leaves the copy independent of
                ' this instance.
                .notBefore = Me.notBefore
                .notAfter = Me.notAfter
            End With

            Return objCopy

        End Function
#End Region

#Region "等価処理"
        ''' <summary>
        ''' オブジェクトの等価比較処理
        ''' </summary>
        ''' <param name="objInfo">比較対象となるオブジェクト</param>
        ''' <returns>等価判別結果（等価：True、非等価：False)</returns>
        ''' <remarks>
        ''' <para>作成情報：2013/06/18</para>
        ''' <para>更新情報：</para>
        ''' </remarks>
        Public Overloads Function Equals(ByVal objInfo As CCertificateInfValidity) As Boolean

            ' objInfo is not checked for Nothing. It must be non-null, and both of this instance's
            ' strings must be non-null.
            With objInfo

                ' Ordinal text comparison: the same instant written with a different separator or
                ' zero-padding counts as unequal.
                If Me.notBefore.Equals(.notBefore) = False Then Return False '発行年月日
                If Me.notAfter.Equals(.notAfter) = False Then Return False   '期限年月日

            End With

            Return True

        End Function
#End Region

#Region "発行年月日 期限年月日 取得処理"
        ''' <summary>
        ''' 発行年月日 期限年月日 取得処理
        ''' </summary>
        ''' <remarks></remarks>
        Public Function GetTerm() As String

            ' Reads the backing fields directly. notBefore "start" and notAfter "end" give "start
            ' - end"; both left empty give " - ".
            Dim strTerm As String = mynotBefore + " - " + mynotAfter
            Return strTerm

        End Function
#End Region

    End Class

End Namespace
