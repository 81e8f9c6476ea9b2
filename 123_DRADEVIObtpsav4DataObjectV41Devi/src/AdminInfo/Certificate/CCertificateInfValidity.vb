' Holds a certificate's validity period as two strings, a start and an end, which are copied and
' compared as text and joined for display by GetTerm. Nothing parses the values as dates, so
' whatever format the producer supplies is kept unchanged and compared character by character.
Imports System.Xml.Serialization

Namespace AdminInfo.Certificate
#Region "CCertificateInfValidity Class"
    ''' <summary>証明書の有効期間情報クラス</summary>
    <XmlType(Namespace:="DataObjectV41.Device.AdminInfo.Certificate")> _
    Public Class CCertificateInfValidity

#Region "Field"
        ''' <summary>有効期間の開始</summary>
        Private mynotBefore As String = ""
        ''' <summary>有効期間の終了</summary>
        Private mynotAfter As String = ""
#End Region

#Region "Property"
        ''' <summary>有効期間の開始</summary>
        Public Property notBefore() As String
            Get
                Return mynotBefore
            End Get
            Set(ByVal value As String)
                mynotBefore = value
            End Set
        End Property

        ''' <summary>有効期間の終了</summary>
        Public Property notAfter() As String
            Get
                Return mynotAfter
            End Get
            Set(ByVal value As String)
                mynotAfter = value
            End Set
        End Property
#End Region

#Region "Constructor"
#End Region

#Region "Method"

#Region "Copy"
        ''' <summary>
        ''' 証明書の有効期間情報クラスのコピーを作成
        ''' </summary>
        ''' <returns>証明書の有効期間情報クラスコピーのインスタンス</returns>
        Public Function Copy() As CCertificateInfValidity

            Dim resCopy As New CCertificateInfValidity

            With resCopy

                ' Both values are immutable strings, so assigning them gives the copy fully
                ' independent fields.
                .notBefore = Me.notBefore
                .notAfter = Me.notAfter

            End With

            Return resCopy

        End Function
#End Region

#Region "Compare"
        ''' <summary>
        ''' 証明書の有効期間情報クラスの比較を行う
        ''' </summary>
        ''' <param name="objInfo">比較対象のインスタンス</param>
        ''' <returns>True/False</returns>
        Public Function Equals(ByVal objInfo As CCertificateInfValidity) As Boolean

            With objInfo

                ' Plain ordinal comparison, so the same instant written in two formats compares
                ' unequal. A Nothing in this instance's field raises NullReferenceException, while
                ' a Nothing in the argument's field only yields False.
                If Not notBefore.Equals(.notBefore) Then

                    Return False

                End If

                If Not notAfter.Equals(.notAfter) Then

                    Return False

                End If

            End With

            Return True

        End Function
#End Region

#Region "Term"
        ''' <summary>
        ''' 有効期間を「開始 - 終了」の形式で返す
        ''' </summary>
        ''' <returns>有効期間の文字列</returns>
        Public Function GetTerm() As String

            ' Reads the fields directly and joins them with a spaced hyphen, so "A" and "B" give
            ' "A - B"; the & operator treats Nothing as an empty string, so missing values do not
            ' make this throw.
            Return mynotBefore & " - " & mynotAfter

        End Function
#End Region

#End Region

    End Class
#End Region
End Namespace
