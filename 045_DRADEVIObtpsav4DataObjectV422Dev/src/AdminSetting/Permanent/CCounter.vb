' Wraps the per-size counter settings collection so it can be copied and compared as one object.
' Copy fills a new CCounter with the collection's own Copy, and Equals leaves the comparison to
' the collection's Equals.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
    '------------------------------------------------------------------------------
    ''' <summary>
    ''' カウンター設定
    ''' </summary>
    '------------------------------------------------------------------------------
    Public Class CCounter
        'パラメータエンティティクラス
        Private mySizeCounterSettingList As New CSizeCounterSettingCollection

        'パラメータプロパティ
        Public Property SizeCounterSettingList As CSizeCounterSettingCollection
            Get
                'カウンター設定を返す
                Return (Me.mySizeCounterSettingList)
            End Get
            Set(value As CSizeCounterSettingCollection)
                'カウンター設定を設定
                Me.mySizeCounterSettingList = value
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
        Public Function Copy() As CCounter
            'オブジェクトインスタンスを作成
            Dim objNewInfo As New CCounter
            '値の設定
            With objNewInfo
                ' Replaces the collection the constructor created with a copy of this instance's
                ' collection, which must be non-Nothing.
                .SizeCounterSettingList = Me.SizeCounterSettingList.Copy()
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
        Public Overloads Function Equals(ByVal objInfo As CCounter) As Boolean
            ' objInfo and Me.SizeCounterSettingList must both be non-Nothing. Being an Overloads,
            ' this leaves Object.Equals(Object) comparing references.
            With objInfo
                '値の比較（ディープ・コンペア）
                'カウンター設定
                If Not (SizeCounterSettingList.Equals(.SizeCounterSettingList)) Then
                    Return (False)
                End If
            End With

            ' Reached only when the collection's own Equals reported a match.
            Return (True)
        End Function
    End Class
End Namespace
