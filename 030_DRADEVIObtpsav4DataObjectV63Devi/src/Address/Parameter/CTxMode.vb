Imports System.Xml.Serialization


Namespace Address.Parameter
    ''' <summary>
    ''' 送受信モードクラス
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(Namespace:="DataObjectV63.Device.Address.Parameter")> _
    Public Class CTxMode
        '<!-- メンバ変数 -->
        Private myEnable As String                     ' 使用可能状態
        Private myMode As String                       ' TxMode

        ''' <summary>
        ''' 使用可能状態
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
        ''' TxMode
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Mode() As String
            Get
                Return myMode
            End Get
            Set(ByVal Value As String)
                myMode = Value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()

            ' Both start empty rather than Nothing so Equals can compare them without a null
            ' check. SetDefault restores these same empty values.
            myEnable = ""
            myMode = ""
        End Sub

        ''' <summary>
        ''' インスタンスのコピー
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CTxMode

            Dim objInfo As New CTxMode

            With objInfo
                .Enable = Me.Enable
                .Mode = Me.Mode
            End With

            Return objInfo

        End Function

        ''' <summary>
        ''' 比較処理
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CTxMode) As Boolean

            With objInfo

                ' Both fields are compared as raw, case-sensitive text. objInfo must not be
                ' Nothing.
                If Not Me.Enable.Equals(.Enable) Then
                    Return False
                End If

                If Not Me.Mode.Equals(.Mode) Then
                    Return False
                End If
            End With

            ' === 戻り値の設定 ===
            Return True

        End Function

        ''' <summary>
        ''' 各要素が読込まれなかった時の既定値を設定する
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub SetDefault()

            myEnable = ""
            myMode = ""
        End Sub

    End Class
End Namespace
