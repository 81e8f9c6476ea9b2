Imports System.Xml.Serialization

Namespace Address.Parameter
    ''' <summary>
    ''' シリアルナンバー設定を保持するクラス
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(TypeName:="SerialNumber")> _
Public Class CSerialNumber

#Region "フィールド"
        ''' <summary>
        ''' Kept as raw text; the constructor starts it as an empty string, not as a Boolean value.
        ''' </summary>
        Private myEnable As String
#End Region

#Region "プロパティ"
        ''' <summary>
        ''' 有効・無効
        ''' </summary>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

#End Region

#Region "メソッド"
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
            ' Starts as an empty string so that Equals can call String.Equals on it without a
            ' Nothing check.
            myEnable = ""
        End Sub

        ''' <summary>
        ''' ディープコピー
        ''' </summary>
        ''' <returns>ディープコピーされたインスタンス</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CSerialNumber
            Dim objCopy As New CSerialNumber

            With objCopy
                .Enable = Me.Enable
            End With

            Return objCopy
        End Function

        ''' <summary>
        ''' 比較
        ''' </summary>
        ''' <param name="objInfo">比較対象のインスタンス</param>
        ''' <returns>比較結果</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CSerialNumber) As Boolean
            With objInfo
                If Not Me.Enable.Equals(.Enable) Then Return False
            End With
            Return True
        End Function

#End Region
    End Class
End Namespace
