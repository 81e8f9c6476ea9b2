' Holds a validity period as two free-form strings, which the constructor sets to empty text. Copy
' duplicates the two strings, Equals compares both with case-sensitive ordinal string comparison,
' and GetTerm joins them into one display string. The strings are never parsed as dates, so their
' format is whatever the caller stores.
Namespace AdminInfo.Certificate

    ''' <summary>
    ''' 有効期限情報クラス
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV515s.Device.AdminInfo.Certificate")> _
    Public Class CCertificateInfValidity
#Region "プロパティ"
        ''' <summary>
        ''' 有効期限(開始)
        ''' </summary>
        ''' <remarks></remarks>
        Private mynotBefore As String
        Public Property notBefore() As String
            Get
                Return mynotBefore
            End Get
            Set(ByVal value As String)
                mynotBefore = value
            End Set
        End Property

        ''' <summary>
        ''' 有効期限(終了)
        ''' </summary>
        ''' <remarks></remarks>
        Private mynotAfter As String
        Public Property notAfter() As String
            Get
                Return mynotAfter
            End Get
            Set(ByVal value As String)
                mynotAfter = value
            End Set
        End Property
#End Region
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Starting both values as non-Nothing lets Equals call String.Equals on them safely
            ' from this side, as long as no setter stores Nothing.
            mynotBefore = ""
            mynotAfter = ""
        End Sub

        ''' <summary>
        ''' クラス内容 コピー機能
        ''' </summary>
        ''' <returns>コピー内容 クラス</returns>
        ''' <remarks></remarks>
        Public Function Copy() As Device.AdminInfo.Certificate.CCertificateInfValidity
            Dim sTemp As New Device.AdminInfo.Certificate.CCertificateInfValidity
            With sTemp
                .notBefore = Me.notBefore
                .notAfter = Me.notAfter
            End With
            Return sTemp

        End Function

        ''' <summary>
        ''' クラス比較
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As Device.AdminInfo.Certificate.CCertificateInfValidity) As Boolean
            ' objInfo must not be Nothing. A Nothing value inside objInfo only makes the
            ' comparison return False, whereas a Nothing value on this side raises
            ' NullReferenceException. Text differing only in case, such as "A" and "a", counts as
            ' different.
            With objInfo
                If Me.notBefore.Equals(.notBefore) = False Then
                    Return False
                End If
                If Me.notAfter.Equals(.notAfter) = False Then
                    Return False
                End If
            End With

            Return True
        End Function

        ''' <summary>
        ''' 有効期限文字列取得
        ''' </summary>
        ''' <returns>有効期限文字列</returns>
        ''' <remarks></remarks>
        Public Function GetTerm() As String
            ' Puts " - " between the two parts: start "X" and end "Y" give "X - Y". The & operator
            ' treats a Nothing part as empty text.
            Return mynotBefore & " - " & mynotAfter
        End Function
    End Class
End Namespace
