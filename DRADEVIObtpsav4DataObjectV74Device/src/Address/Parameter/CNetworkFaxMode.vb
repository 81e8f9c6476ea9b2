' Holds the network fax model as text, with public constants for its two known values and
' Monochrome as the default. It supplies Copy, a field-wise Equals and a SetDefault that restores
' the default.
Option Strict On

Imports System.Text
Imports System.Xml.Serialization

Namespace Address.Parameter

    <XmlType(Namespace:="DataObjectV74.Device.Address.Parameter")> _
    Public Class CNetworkFaxMode
        ''' <summary>
        ''' Callers can use these constants instead of literals. The Model setter does not check
        ''' values against them, so other text is stored and serialized as given.
        ''' </summary>
        Public Const Model_Monochrome As String = "Monochrome"
        Public Const Model_Color As String = "Color"

        Private myModel As String

        ''' <summary>
        ''' Network FAX モード
        ''' "Monochrome" "Color"
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Model() As String
            Get
                Return Me.myModel
            End Get
            Set(ByVal Value As String)
                Me.myModel = Value
            End Set
        End Property

        Public Sub New()
            ' SetDefault uses the same constant, so a reset instance equals a new one.
            myModel = Model_Monochrome
        End Sub

        Public Function Copy() As CNetworkFaxMode
            Dim objInfo As New CNetworkFaxMode

            With objInfo
                .Model = Me.Model
            End With

            Return objInfo
        End Function

        ''' <summary>
        ''' 同じ内容かチェック
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CNetworkFaxMode) As Boolean
            With objInfo
                ' Ordinal, case-sensitive: "Color" against "color" returns False. objInfo must not
                ' be Nothing.
                If Not Me.Model.Equals(.Model) Then Return False
            End With
            Return True
        End Function

        ''' <summary>
        ''' デフォルト設定
        ''' </summary>
        ''' <remarks></remarks>
        Public Overloads Sub SetDefault()
            Me.myModel = Model_Monochrome
        End Sub
    End Class

End Namespace
