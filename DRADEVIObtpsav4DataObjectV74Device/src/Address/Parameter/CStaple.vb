Imports System.Xml.Serialization

Namespace Address.Parameter
    ''' <summary>
    ''' ステープルクラス
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(TypeName:="Staple")> _
    Public Class CStaple

        '<!-- メンバ変数 -->
        Private myEnable As String                             ' Enableタグの内容(Boolean値)
        Private myType As String                               ' Typeタグの内容
        Private myDirection As String                          ' Directionタグの内容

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
        ''' Directionタグの内容
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Direction() As String
            Get
                Return myDirection
            End Get
            Set(ByVal Value As String)
                myDirection = Value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()

            ' All three start empty rather than Nothing so Equals can compare them without a null
            ' check. There is no SetDefault here, so a reset means creating a new instance.
            myEnable = ""
            myType = ""
            myDirection = ""
        End Sub

        ''' <summary>
        ''' インスタンスのコピー
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CStaple

            Dim objInfo As New CStaple

            With objInfo
                .Enable = Me.Enable
                .Type = Me.Type
                .Direction = Me.Direction
            End With

            Return objInfo

        End Function

        ''' <summary>
        ''' 比較処理
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CStaple) As Boolean

            With objInfo

                ' Enable is compared as raw text, not parsed, so "True" and "true" differ. Every
                ' field must match exactly, and objInfo must not be Nothing.
                If Not Me.Enable.Equals(.Enable) Then
                    Return False
                End If

                If Not Me.Type.Equals(.Type) Then
                    Return False
                End If

                If Not Me.Direction.Equals(.Direction) Then
                    Return False
                End If
            End With

            ' === 戻り値の設定 ===
            Return True

        End Function

    End Class
End Namespace
