' Holds a certificate's validity period as two unparsed strings, a start and an end. GetTerm joins
' them for display, while Copy and Equals work on the raw text. Both fields start as empty
' strings, so Copy, Equals and GetTerm work on a new instance without checks for Nothing.
Namespace AdminInfo.Certificate

    ''' <summary>
    ''' 検証可能期間情報
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV612.Device.AdminInfo.Certificate")> _
    Public Class CCertificateInfValidity

        ''' <summary>
        ''' 検証可能期間(開始日時)
        ''' </summary>
        Private mynotBefore As String
        ''' <summary>
        ''' 検証可能期間(終了日時)
        ''' </summary>
        Private mynotAfter As String

        ''' <summary>
        ''' 検証可能期間(開始日時)の取得、設定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property notBefore() As String
            Get
                Return mynotBefore
            End Get
            Set(ByVal Value As String)
                ' No parsing or checking happens here, so any text, including text that is not a
                ' date, is kept.
                mynotBefore = Value
            End Set
        End Property

        ''' <summary>
        ''' 検証可能期間(終了日時)の取得、設定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property notAfter() As String
            Get
                Return mynotAfter
            End Get
            Set(ByVal Value As String)
                mynotAfter = Value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' With both fields empty, GetTerm on a new instance returns " - ".
            mynotBefore = ""
            mynotAfter = ""
        End Sub

        ''' <summary>
        ''' コピーを作成する
        ''' </summary>
        ''' <remarks></remarks>
        Public Function Copy() As CCertificateInfValidity
            Dim objCopy As New CCertificateInfValidity
            With objCopy
                ' Strings are immutable, so the copy cannot change when the original's properties
                ' are reassigned.
                .notBefore = Me.notBefore
                .notAfter = Me.notAfter
            End With
            Return objCopy
        End Function

        ''' <summary>
        ''' 同値比較する
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CCertificateInfValidity) As Boolean
            ' objInfo must not be Nothing; reading its properties would throw
            ' NullReferenceException.
            With objInfo

                ' The comparison is exact, ordinal text, so the same moment written in two formats
                ' counts as unequal.
                If Me.notBefore.Equals(.notBefore) = False Then Return False
                If Me.notAfter.Equals(.notAfter) = False Then Return False

            End With
            Return True
        End Function

        ''' <summary>
        ''' 有効期間文字列取得
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetTerm() As String
            ' Returns both values with " - " between them, unchanged. For example, notBefore "A"
            ' and notAfter "B" give "A - B".
            Return mynotBefore & " - " & mynotAfter
        End Function

    End Class

End Namespace
