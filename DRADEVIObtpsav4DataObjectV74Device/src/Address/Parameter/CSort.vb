Imports System.Xml.Serialization

Namespace Address.Parameter
    ''' <summary>
    ''' ソートクラス
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(TypeName:="Sort")> _
    Public Class CSort

        '<!-- メンバ変数 -->
        Private myEnable As String                             ' Enableタグの内容(Boolean値)
        Private myType As String                               ' Typeタグの内容

        ''' <summary>
        ''' Enableタグの内容(Boolean値)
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
        ''' Typeタグの内容
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Type() As String
            Get
                Return myType
            End Get
            Set(ByVal Value As String)
                myType = Value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()

            ' Both start empty rather than Nothing so Equals can compare them without a null
            ' check.
            myEnable = ""
            myType = ""
        End Sub

        ''' <summary>
        ''' インスタンスのコピー
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CSort

            Dim objInfo As New CSort

            With objInfo
                .Enable = Me.Enable
                .Type = Me.Type
            End With

            Return objInfo

        End Function

        ''' <summary>
        ''' 比較処理
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CSort) As Boolean

            With objInfo

                ' Enable is compared as raw text, not parsed, so "True" and "true" differ here,
                ' unlike CStamp and CTimer, which compare the parsed flag. objInfo must not be
                ' Nothing.
                If Not Me.Enable.Equals(.Enable) Then
                    Return False
                End If

                If Not Me.Type.Equals(.Type) Then
                    Return False
                End If
            End With

            ' === 戻り値の設定 ===
            Return True

        End Function

    End Class
End Namespace
