Imports System.Xml.Serialization

Namespace Address.Parameter
    ''' <summary>
    ''' タイマークラス
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(TypeName:="Timer")> _
    Public Class CTimer

        '<!-- メンバ変数 -->
        Private myEnable As String                             ' Enableタグの内容(Boolean値)
        Private myTimeAccessValue As CTimeAccessValue          ' 時刻指定時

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
        ''' TimeAccessValueタグの内容
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property TimeAccessValue() As CTimeAccessValue
            Get
                Return myTimeAccessValue
            End Get
            Set(ByVal Value As CTimeAccessValue)
                myTimeAccessValue = Value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()

            ' Starts empty, which IsEnable reads as False. SetDefault stores "False".
            myEnable = ""
            myTimeAccessValue = New CTimeAccessValue
        End Sub

        ''' <summary>
        ''' インスタンスのコピー
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CTimer

            Dim objInfo As New CTimer

            With objInfo
                .Enable = Me.Enable
                ' The time is copied through its own Copy so the two timers do not hold the same
                ' reference.
                .TimeAccessValue = Me.TimeAccessValue.Copy
            End With

            Return objInfo

        End Function

        ''' <summary>
        ''' 比較処理
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CTimer) As Boolean

            With objInfo

                ' The flag is compared after parsing, so "True" and "true" match. An unparsable
                ' Enable throws InvalidCastException.
                If Not Me.IsEnable.Equals(.IsEnable) Then
                    Return False
                End If

                If Not Me.TimeAccessValue.Equals(.TimeAccessValue) Then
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

            myEnable = CType(False, String)
            ' Calls SetDefault on the existing time object, so it must not be Nothing.
            myTimeAccessValue.SetDefault()
        End Sub

        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                If String.IsNullOrEmpty(myEnable) Then Return False
                Return CType(myEnable, Boolean)
            End Get
            Set(ByVal Value As Boolean)
                myEnable = CType(Value, String)
            End Set
        End Property
    End Class
End Namespace
