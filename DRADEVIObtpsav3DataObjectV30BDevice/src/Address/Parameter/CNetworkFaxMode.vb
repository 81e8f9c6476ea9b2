' Holds the network fax send mode as a string that starts at Model_Monochrome, with Model_Color as
' the other named value. Copy builds a new instance carrying the same Model. Equals compares Model
' with another instance. SetDefault restores the field initializer's value, so a reset instance
' and a freshly constructed one compare equal. The XmlType attribute places the class in its own
' XML namespace for serialization.
Option Strict On
Option Explicit On

Namespace Address.Parameter
    ''' <summary>
    ''' ネットワークファックス設定
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV30B.Device.Address.Parameter")> _
    Public Class CNetworkFaxMode
        '''<summary>送信モードモノカラー</summary>
        Private myModel As String = Model_Monochrome
        ''' <summary>
        ''' The setter does not check values against these constants, so any string, including
        ''' Nothing, can be stored in Model.
        ''' </summary>
        Public Const Model_Monochrome As String = "Monochrome"
        Public Const Model_Color As String = "Color"

        '''<summary>送信モードモノカラー</summary>
        Public Property Model() As String
            Get
                Return myModel
            End Get
            Set(ByVal strValue As String)
                myModel = strValue
            End Set
        End Property

        ''' <summary>
        ''' クラスの初期化を行う
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' 自クラスの内容をコピー
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CNetworkFaxMode
            Dim network As New CNetworkFaxMode()
            With network
                .Model = Model
            End With
            Return network
        End Function


        ''' <summary>
        ''' 自クラスの内容を比較
        ''' </summary>
        ''' <param name="objInfo">[IN]比較対象のオブジェクト</param>
        ''' <returns>比較結果(True:等しい、False:等しくない)</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CNetworkFaxMode) As Boolean
            With objInfo
                ' String.Equals is ordinal and case-sensitive, so "color" does not equal
                ' Model_Color; a Nothing objInfo, or a Nothing Model on this side, throws
                ' NullReferenceException.
                If Not Me.Model.Equals(.Model) Then Return False
            End With
            Return True
        End Function

        ''' <summary>
        ''' デフォルト状態へ変更する
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub SetDefault()
            myModel = Model_Monochrome
        End Sub
    End Class
End Namespace
