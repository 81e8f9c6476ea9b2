' Wraps one Enable flag held as text and supplies Copy and a field-wise Equals; the constructor
' starts the flag as an empty string rather than "False".
Option Strict On

Imports System.Text
Imports System.Xml.Serialization

Namespace Address.Parameter

    <XmlType(Namespace:="DataObjectV74.Device.Address.Parameter")> _
    Public Class CJobNumber

        Private myEnable As String

        ''' <summary>
        ''' [ Optional ] JobNumber(ID)
        ''' true false
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal Value As String)
                Me.myEnable = Value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' An untouched instance holds "", so Equals treats it as different from one set to
            ' "false" or "False".
            Me.myEnable = ""
        End Sub

        ''' <summary>
        ''' インスタンスのコピー
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CJobNumber
            Dim objJobNumber As New CJobNumber

            With objJobNumber
                ' The only field is an immutable string, so the copy shares nothing with the
                ' source.
                .Enable = Me.Enable
            End With

            Return objJobNumber
        End Function


        ''' <summary>
        ''' 同じ内容かチェック
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CJobNumber) As Boolean
            With objInfo
                ' The comparison is ordinal and case-sensitive. objInfo must not be Nothing. A
                ' Nothing Enable on objInfo's side simply yields False, while a Nothing Enable on
                ' this instance throws.
                If Not Me.Enable.Equals(.Enable) Then Return False
            End With
            Return True
        End Function

    End Class

End Namespace
