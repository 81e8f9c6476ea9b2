' Holds a mono-colour mode and colour name as strings, defaulting to "Sight" and "Red", and
' supplies Copy, field-wise Equals and SetDefault. The values named in the summaries are not
' enforced: any string can be set, serialized and compared.
Option Strict On

Imports System.Text
Imports System.Xml.Serialization

Namespace Address.Parameter

    <XmlType(Namespace:="DataObjectV74.Device.Address.Parameter")> _
    Public Class CMonoColor

        Private myMode As String
        Private myColor As String

        ''' <summary>
        ''' [ Optional ] Monoカラー指定
        ''' Sight Manual
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Mode() As String
            Get
                Return Me.myMode
            End Get
            Set(ByVal Value As String)
                Me.myMode = Value
            End Set
        End Property

        ''' <summary>
        ''' [ Optional ] Monoカラー色指定
        ''' Red Blue Green
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Color() As String
            Get
                Return Me.myColor
            End Get
            Set(ByVal Value As String)
                Me.myColor = Value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' SetDefault writes these same two values, so a new instance and a reset one compare
            ' equal.
            Me.myMode = "Sight"
            Me.myColor = "Red"
        End Sub

        ''' <summary>
        ''' インスタンスのコピー
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CMonoColor
            Dim objMonoColor As New CMonoColor()

            ' Both fields are immutable strings, so the copy and the source are independent after
            ' this.
            With objMonoColor
                .Mode = Me.Mode
                .Color = Me.Color
            End With

            Return objMonoColor
        End Function

        ''' <summary>
        ''' 同じ内容かチェック
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CMonoColor) As Boolean
            With objInfo
                ' Ordinal, case-sensitive: a Mode of "Sight" against "sight" returns False, and
                ' Color is then not compared. objInfo must not be Nothing.
                If Not Me.Mode.Equals(.Mode) Then Return False
                If Not Me.Color.Equals(.Color) Then Return False
            End With
            Return True
        End Function

        ''' <summary>
        ''' デフォルト設定
        ''' </summary>
        ''' <remarks></remarks>
        Public Overloads Sub SetDefault()
            ' Mirrors the constructor; keep the two in step.
            Me.myMode = "Sight"
            Me.myColor = "Red"
        End Sub
    End Class

End Namespace
