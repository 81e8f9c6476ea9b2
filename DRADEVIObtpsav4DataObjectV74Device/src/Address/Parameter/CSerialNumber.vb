Imports System.Xml.Serialization

Namespace Address.Parameter
    ''' <summary>
    ''' シリアルナンバークラス
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(TypeName:="SerialNumber")> _
    Public Class CSerialNumber

        '<!-- メンバ変数 -->
        Private myEnable As String                              ' 使用可能/使用不可情報

        ''' <summary>
        ''' 使用可能/使用不可情報
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()

            ' Starts as an empty string rather than Nothing so that Equals can call Enable.Equals
            ' without a null check.
            myEnable = ""
        End Sub

        ''' <summary>
        ''' インスタンスのコピー
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CSerialNumber

            Dim objInfo As New CSerialNumber

            With objInfo

                .Enable = Me.Enable
            End With

            Return objInfo

        End Function

        ''' <summary>
        ''' 比較処理
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CSerialNumber) As Boolean

            ' Compares the raw text exactly and case-sensitively. objInfo and both Enable values
            ' must not be Nothing. This overloads Object.Equals rather than overriding it.
            With objInfo

                If Not Me.Enable.Equals(.Enable) Then
                    Return False
                End If
            End With

            ' === 戻り値の設定 ===
            Return True

        End Function

    End Class
End Namespace
