' Wraps a single text value for a text control as an XML-serializable object, with an empty-string
' default, a Copy that clones the value, and a typed Equals that compares it.
Option Strict On
Option Explicit On 

Imports System.Xml.Serialization
Namespace UserAuth.Parameter

    ''' <summary>
    ''' TextControl情報クラス
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(Namespace:="DataObjectV54.Device.UserAuth.Parameter")> _
    Public Class CTextControl

        ''' <summary>
        ''' Starts as an empty string, so Equals can call String.Equals on it without a null check.
        ''' </summary>
        Private myValue As String


        ''' <summary>
        '''  Get/Setプロパティ：Value <br/>
        ''' </summary>
        ''' <value>String</value>
        ''' <returns>Value</returns>
        ''' <remarks></remarks>
        Public Property Value() As String
            Get
                Return myValue
            End Get
            Set(ByVal value As String)
                myValue = value
            End Set
        End Property


        ''' <summary>
        ''' TextControl情報クラスの新しいインスタンスを生成する
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            myValue = ""
        End Sub

        ''' <summary>
        ''' TextControl情報クラスの内容を複製する
        ''' </summary>
        ''' <returns>TextControl情報クラス</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CTextControl

            ' The new instance receives the same immutable string, so the clone stays independent
            ' of the source.
            Dim objTextControl As New CTextControl

            With objTextControl
                .Value = Me.Value
            End With

            Return objTextControl

        End Function

        ''' <summary>
        ''' TextControl情報クラスの内容を比較する
        ''' </summary>
        ''' <param name="objInfo">比較TextControl情報クラス</param>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CTextControl) As Boolean

            ' Compares the one field with case-sensitive ordinal equality. A Nothing argument
            ' raises NullReferenceException, and callers going through Object.Equals bypass this
            ' overload.
            With objInfo

                If Not Me.Value.Equals(.Value) Then
                    Return False
                End If

            End With

            Return True

        End Function

    End Class

End Namespace
