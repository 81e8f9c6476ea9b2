' Wraps a single text value, initialised to "", with a Copy that duplicates it and an Equals that
' compares it ordinally and case-sensitively.
Imports System.Xml.Serialization

Namespace UserAuth.Parameter

    ''' <summary>
    ''' CTextControlクラス
    ''' </summary>
    <XmlType(Namespace:="DataObjectV69.Device.UserAuth.Parameter")> _
    Public Class CTextControl

        ''' <summary>
        ''' Value Property
        ''' </summary>
        Public Property Value() As String
            Set(ByVal value As String)
                Me.myValue = value
            End Set
            Get
                Return Me.myValue
            End Get
        End Property
        Private myValue As String

        ''' <summary>
        ''' 生成処理
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.myValue = ""
        End Sub
        ''' <summary>
        ''' コピー
        ''' </summary>
        Public Function Copy() As CTextControl
            Dim tmpCTextControl As New CTextControl

            With tmpCTextControl
                .Value = Me.Value
            End With

            Return tmpCTextControl
        End Function
        ''' <summary>
        ''' 比較
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CTextControl) As Boolean
            With objInfo
                ' objInfo must not be Nothing, since its Value is read directly.
                If Me.Value.Equals(.Value) = False Then Return False
            End With
            Return True
        End Function

    End Class
End Namespace
