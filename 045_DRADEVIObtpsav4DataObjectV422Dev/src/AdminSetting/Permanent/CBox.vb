' Wraps the Box function's USB settings list as one object that can be copied and compared. Copy
' creates a fresh CBox and fills it with the list's own Copy, and Equals hands the comparison to
' the list's Equals.
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
    '------------------------------------------------------------------------------
    ''' <summary>
    ''' Box機能設定情報
    ''' </summary>
    '------------------------------------------------------------------------------
    Public Class CBox
        'パラメータエンティティクラス
        Private myUsbList As New CUsbList         'USB設定リスト

        'パラメータプロパティ
        Public Property UsbList() As CUsbList
            Get
                'USB設定リストを返す
                Return (Me.myUsbList)
            End Get
            Set(ByVal value As CUsbList)
                'USB設定リストを設定
                Me.myUsbList = value
            End Set
        End Property

        '------------------------------------------------------------------------------
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        '------------------------------------------------------------------------------
        Public Sub New()
        End Sub

        '------------------------------------------------------------------------------
        ''' <summary>
        ''' コピーを生成する
        ''' </summary>
        ''' <returns>コピーしたオブジェクト</returns>
        '------------------------------------------------------------------------------
        Public Function Copy() As CBox
            'オブジェクトインスタンスを作成
            Dim objNewInfo As New CBox
            '値の設定
            With objNewInfo
                ' Replaces the list the constructor created with a copy of this instance's list,
                ' which must be non-Nothing.
                .UsbList = Me.UsbList.Copy()
            End With

            Return (objNewInfo)
        End Function

        '------------------------------------------------------------------------------
        ''' <summary>
        ''' オブジェクトの値が等しいかを返す
        ''' </summary>
        ''' <param name="objInfo">比較するオブジェクト</param>
        ''' <returns>True:等しい False:異なる</returns>
        ''' <remarks>値の比較はディープ・コンペア</remarks>
        '------------------------------------------------------------------------------
        Public Overloads Function Equals(ByVal objInfo As CBox) As Boolean
            ' objInfo and Me.UsbList must both be non-Nothing, because both are dereferenced
            ' without a check. Being an Overloads, this leaves Object.Equals(Object) comparing
            ' references.
            With objInfo
                '値の比較（ディープ・コンペア）
                'USB設定リスト
                If Not (UsbList.Equals(.UsbList)) Then
                    Return (False)
                End If
            End With

            ' Reached only when the list's own Equals reported a match.
            Return (True)
        End Function
    End Class

End Namespace
