Imports System.Xml.Serialization

Namespace Address.Parameter
    ''' <summary>
    ''' ユーザ名トラック通知登録クラス
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(TypeName:="UserTrackName")> _
    Public Class CUserTrackName

        '<!-- メンバ変数 -->
        Private myEnable As String                             ' Enableタグの内容(Boolean値)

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
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()

            ' Starts empty rather than Nothing so Equals can compare without a null check. There
            ' is no SetDefault in this class.
            myEnable = ""
        End Sub

        ''' <summary>
        ''' インスタンスのコピー
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CUserTrackName

            Dim objInfo As New CUserTrackName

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
        Public Function Equals(ByVal objInfo As CUserTrackName) As Boolean

            With objInfo

                ' Raw text compare, so "True" and "true" differ. objInfo must not be Nothing.
                If Not Me.Enable.Equals(.Enable) Then
                    Return False
                End If
            End With

            ' === 戻り値の設定 ===
            Return True

        End Function
    End Class
End Namespace
