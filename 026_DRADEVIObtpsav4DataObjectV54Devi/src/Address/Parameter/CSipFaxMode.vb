Imports System.Xml.Serialization

Namespace Address.Parameter
    ''' <summary>
    ''' SipFaxMode
    ''' </summary>
    ''' <remarks>イベント定義をする機種の条件と合わせ、FW(Ver.27)条件である</remarks>
    <XmlType(TypeName:="SipFaxMode")> _
    Public Class CSipFaxMode

#Region "フィールド"
        ''' <summary>
        ''' Compared and keyed as exact text, so no formatting is applied here.
        ''' </summary>
        Private myPhoneNumber As String
#End Region

#Region "プロパティ"
        ''' <summary>
        ''' PhoneNumber
        ''' </summary>
        Public Property PhoneNumber() As String
            Get
                Return myPhoneNumber
            End Get
            Set(ByVal Value As String)
                myPhoneNumber = Value
            End Set
        End Property
#End Region

#Region "コンストラクタ"
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
            ' Same empty default as SetDefault.
            myPhoneNumber = ""
        End Sub
#End Region

#Region "メソッド"
        ''' <summary>
        ''' ディープコピー
        ''' </summary>
        Public Function Copy() As CSipFaxMode
            Dim objCopy As New CSipFaxMode

            With objCopy
                .PhoneNumber = Me.PhoneNumber
            End With

            Return objCopy
        End Function

        ''' <summary>
        ''' 比較
        ''' </summary>
        Public Function Equals(ByVal objInfo As CSipFaxMode) As Boolean
            With objInfo
                If Me.PhoneNumber.Equals(.PhoneNumber) = False Then Return False
            End With

            Return True
        End Function
        ''' <summary>
        ''' 初期値を設定する
        ''' </summary>
        Public Sub SetDefault()
            myPhoneNumber = ""
        End Sub
        ''' <summary>
        ''' KeyStringを返す
        ''' </summary>
        ''' <returns></returns>
        Public Function GetKeyString() As String
            ' The key is the number followed by CR LF. For example, "123" gives "123" plus CR LF,
            ' five characters in all, and an empty number gives just CR LF.
            Return myPhoneNumber & vbCrLf
        End Function
#End Region

    End Class
End Namespace
