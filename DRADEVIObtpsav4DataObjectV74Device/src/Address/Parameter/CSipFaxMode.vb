Imports System.Xml.Serialization

Namespace Address.Parameter
    ''' <summary>
    ''' SIPファクスメールモードクラス
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(TypeName:="SipFaxMode")> _
    Public Class CSipFaxMode

        '<!-- メンバ変数 -->
        Private myPhoneNumber As String                        ' PhoneNumber

        ''' <summary>
        ''' PhoneNumber
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property PhoneNumber() As String
            Get
                Return myPhoneNumber
            End Get
            Set(ByVal Value As String)
                myPhoneNumber = Value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()

            ' Starts empty rather than Nothing so Equals never meets a null PhoneNumber.
            myPhoneNumber = ""
        End Sub

        ''' <summary>
        ''' インスタンスのコピー
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CSipFaxMode

            Dim objInfo As New CSipFaxMode

            With objInfo

                .PhoneNumber = Me.PhoneNumber
            End With

            Return objInfo

        End Function

        ''' <summary>
        ''' 比較処理
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CSipFaxMode) As Boolean

            With objInfo

                ' Exact, case-sensitive text compare. objInfo must not be Nothing.
                If Not Me.PhoneNumber.Equals(.PhoneNumber) Then
                    Return False
                End If
            End With

            ' === 戻り値の設定 ===
            Return True

        End Function

        ''' <summary>
        ''' 各要素が読込まれなかった時の既定値を設定する
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub SetDefault()
            myPhoneNumber = ""
        End Sub

        ''' <summary>
        ''' 比較用キー取得処理
        ''' </summary>
        ''' <returns>比較用キー</returns>
        ''' <remarks></remarks>
        Public Function GetKeyString() As String

            ' The number followed by CR LF, the same terminator CSmbMode puts after each field.
            ' "100" gives "100" & vbCrLf.
            Return myPhoneNumber + (Chr(13) + Chr(10))
        End Function

    End Class
End Namespace
