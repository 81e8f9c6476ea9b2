' Holds the platen state as three strings, for XML serialization under the PartStatus namespace:
' whether paper is on it, whether its cover is open, and the give-up flag. The constructor sets
' all three to empty text. Equals calls Equals on this object's values, so it does not meet
' Nothing on a new object. Copy and Equals handle the same three values in the same order.
Imports System.Xml.Serialization

Namespace AdminInfo.PartStatus
    <XmlType(Namespace:="DataObjectV322.Device.AdminInfo.PartStatus")> _
    Public Class CPlaten
#Region "Constructor"
        ''' <summary>プロパティ値の初期化を行う</summary>
        ''' <remarks>
        ''' PaperExist,Open,TemporaryRescueを初期化する
        ''' </remarks>
        Public Sub New()
            Me.myPaperExist = ""
            Me.myOpen = ""
            '<Mod50>
            Me.myTemporaryRescue = ""
            '</Mod50>
        End Sub
#End Region

#Region "Property"
        ''' <summary>原稿台用紙設置状態</summary>
        Private myPaperExist As String = ""
        ''' <summary>原稿台用紙設置状態</summary>
        ''' <remarks>
        ''' 値のセット
        ''' true - 用紙あり
        ''' false - 用紙なし
        ''' </remarks>
        Public Property PaperExist() As String
            Get
                Return (Me.myPaperExist)
            End Get
            Set(ByVal value As String)
                ' The value is stored as text. "true" and "false" are the documented values, and
                ' Equals compares them case-sensitively.
                Me.myPaperExist = value
            End Set
        End Property

        ''' <summary>原稿台カバーの状態</summary>
        Private myOpen As String = ""
        ''' <summary>原稿台カバーの状態</summary>
        ''' <remarks>
        ''' 値のセット
        ''' true - 開
        ''' false - 閉
        ''' </remarks>
        Public Property Open() As String
            Get
                Return (Me.myOpen)
            End Get
            Set(ByVal value As String)
                Me.myOpen = value
            End Set
        End Property

        '<Mod50>
        ''' <summary>ギブアップ状態の有無</summary>
        Private myTemporaryRescue As String = ""
        ''' <summary>ギブアップ状態の有無</summary>
        ''' <remarks>
        ''' 値のセット
        ''' true - ギブアップ状態
        ''' false - 正常状態
        ''' </remarks>
        Public Property TemporaryRescue() As String
            Get
                Return (Me.myTemporaryRescue)
            End Get
            Set(ByVal value As String)
                Me.myTemporaryRescue = value
            End Set
        End Property
        '</Mod50>
#End Region

#Region "Method"
        ''' <summary>コピー生成処理</summary>
        ''' <returns>複製したCPlatenオブジェクト</returns>
        Public Function Copy() As CPlaten
            Dim obj As CPlaten
            Dim temp As New CPlaten

            With temp
                .PaperExist = Me.PaperExist
                .Open = Me.Open
                ' Copy and Equals cover the same fields. A field added to only one of them would
                ' make a copy compare unequal to its source, or leave a difference unseen.
                .TemporaryRescue = Me.TemporaryRescue
            End With

            obj = temp
            temp = Nothing

            Return (obj)
        End Function

        ''' <summary>Equals</summary>
        ''' <param name="objInfo">比較するCPlatenオブジェクト</param>
        ''' <returns>比較結果</returns>
        Public Shadows Function Equals(ByVal objInfo As CPlaten) As Boolean
            ' objInfo must not be Nothing; the first mismatch returns False.
            With objInfo
                If Me.PaperExist.Equals(.PaperExist) = False Then
                    Return (False)
                End If
                If Me.Open.Equals(.Open) = False Then
                    Return (False)
                End If
                If Me.TemporaryRescue.Equals(.TemporaryRescue) = False Then
                    Return (False)
                End If
            End With

            Return (True)
        End Function
#End Region
    End Class

End Namespace
