' Holds two memory-receive switches as text. ReceiveOn is stored and compared as given. ReceiveOn2
' also has a Boolean view, IsReceiveOn2, that maps it to and from "On" and "Off". Copy and Equals
' cover both texts.
Namespace AdminSetting.Permanent.Parameter
    ''' <summary>
    ''' 送信中のメモリ受信設定クラス
    ''' </summary>
    Public Class CMemoryReceive

        Private myReceiveOn As String
        Private myReceiveOn2 As String

        ''' <summary>
        ''' IsReceiveOn2 writes only these two texts, and it reads only "On" as True.
        ''' </summary>
        Private Const COMMON_ON As String = "On"
        Private Const COMMON_OFF As String = "Off"

        ''' <summary>
        ''' 送信中のメモリ受信(有効/無効)
        ''' </summary>
        Public Property ReceiveOn() As String
            Get
                Return Me.myReceiveOn
            End Get
            Set(ByVal Value As String)
                Me.myReceiveOn = Value
            End Set
        End Property
        ''' <summary>
        ''' 送信中のメモリ受信(有効/無効)
        ''' </summary>
        Public Property ReceiveOn2() As String
            Get
                Return Me.myReceiveOn2
            End Get
            Set(ByVal Value As String)
                Me.myReceiveOn2 = Value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
            ' Both switches start empty, which IsReceiveOn2 reads as False until a value is set.
            Me.myReceiveOn = ""
            Me.myReceiveOn2 = ""
        End Sub

        ''' <summary>
        ''' コピーメソッド
        ''' </summary>
        Public Function Copy() As CMemoryReceive
            Dim sendObj As New CMemoryReceive

            With sendObj
                .ReceiveOn = Me.ReceiveOn
                .ReceiveOn2 = Me.ReceiveOn2
            End With

            Return sendObj
        End Function

        ''' <summary>
        ''' 比較メソッド
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CMemoryReceive) As Boolean
            With objInfo

                ' The comparison is ordinal text. So "On" and "ON" count as different, and so do
                ' "" and "Off", even though IsReceiveOn2 reads both of the latter as False.
                If Not Me.ReceiveOn.Equals(.ReceiveOn) Then Return False
                If Not Me.ReceiveOn2.Equals(.ReceiveOn2) Then Return False

                Return True
            End With
        End Function

        ''' <summary>
        ''' メモリー受信機能在/否
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property IsReceiveOn2() As Boolean
            Get
                ' Nothing or empty text reads as False before the "On" test. CStr on a String
                ' returns it unchanged, so this is a plain null-or-empty check.
                If CStr(Me.myReceiveOn2) Is Nothing OrElse CStr(Me.myReceiveOn2).Length = 0 Then
                    Return False
                End If
                ' This is an exact, case-sensitive match, so "on" or "ON" reads as False.
                If Me.myReceiveOn2.Equals(CMemoryReceive.COMMON_ON) Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    Me.myReceiveOn2 = CMemoryReceive.COMMON_ON
                Else
                    Me.myReceiveOn2 = CMemoryReceive.COMMON_OFF
                End If
            End Set
        End Property

    End Class
End Namespace
