' Keeps an ordered, typed list of CTrackInfo built on CollectionBase and makes it copyable through
' the ICopyPastable interface. Copy and Equals walk the list by index and defer each element to
' CTrackInfo.Copy and CTrackInfo.Equals. Lookups by track ID or name return the first match in
' list order. Summary functions count or test the elements' edit flags, and Clone and DataCount
' expose Copy and Count to ICopyPastable callers.
Option Explicit On 
Option Strict On

Imports System
Imports System.Text
Imports DRADEVIO.bt.psa.v2.DataObject
Imports System.Runtime.Serialization
Imports PS = DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common.CEnumDefine

Namespace UserAuth
    ''' <summary>
    ''' トラックコレクションクラス
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV613.Device.UserAuth")> Public Class CTrackInfoCollection
        Inherits System.Collections.CollectionBase
        Implements ICopyPastable
#Region "デフォルトコンストラクタ"
        Public Sub New()
            MyBase.New()
        End Sub
#End Region
#Region "デフォルトプロパティ"

        ''' <summary>
        ''' 指定インデックスの情報を取得/設定する
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CTrackInfo

            Get
                ' The stored element is cast back to CTrackInfo. An index outside 0 to Count - 1
                ' raises the list's out-of-range error.
                Return CType(Me.List.Item(index), CTrackInfo)
            End Get

            Set(ByVal value As CTrackInfo)
                Me.List.Item(index) = value
            End Set

        End Property

#End Region
#Region "コレクション操作定型処理"
        ''' <summary>
        ''' 末尾にオブジェクトを追加
        ''' </summary>
        Public Function Add(ByVal value As CTrackInfo) As Integer
            ' Returns the zero-based position of the new element, which equals Count before the
            ' call.
            Return Me.List.Add(value)
        End Function

        ''' <summary>
        ''' オブジェクトのインデックス番号を返す
        ''' </summary>
        Public Function IndexOf(ByVal value As CTrackInfo) As Integer
            Return Me.List.IndexOf(value)
        End Function

        ''' <summary>
        ''' 指定インデックスの位置にオブジェクトを挿入
        ''' </summary>
        ''' <param name="index">挿入する位置</param>
        ''' <param name="value">挿入するオブジェクト</param>
        Public Sub Insert(ByVal index As Integer, ByVal value As CTrackInfo)
            Me.List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' オブジェクトの削除
        ''' </summary>
        ''' <param name="value">削除するオブジェクト</param>
        Public Sub Remove(ByVal value As CTrackInfo)
            Me.List.Remove(value)
        End Sub

        ''' <summary>
        ''' オブジェクトがコレクション内にあることを確認
        ''' </summary>
        ''' <param name="value">確認したいオブジェクト</param>
        ''' <returns>True:存在 False:不存在</returns>
        Public Function Contains(ByVal value As CTrackInfo) As Boolean
            Return Me.List.Contains(value)
        End Function

        ''' <summary>
        '''	トラックコレクションをコピーする
        ''' </summary>
        ''' <returns>トラックコレクションのインスタンス</returns>
        Public Function Copy() As CTrackInfoCollection
            ' コピーデータを作成する
            Dim objInfo As New CTrackInfoCollection

            ' 行数分のコピーを作成する
            Dim iCount As Integer = 0
            ' Copies in list order, and an empty collection gives an empty copy because the
            ' condition fails at once.
            While iCount <= Me.Count - 1
                objInfo.Add(Me.Item(iCount).Copy)
                iCount = iCount + 1
            End While

            Return objInfo
        End Function

        ''' <summary>
        '''	指定されたトラックコレクションとこのインスタンスが等しいかどうかを判断する
        ''' </summary>
        ''' <param name="objInfo">比較対象のトラックコレクションのインスタンス</param>
        ''' <returns>True:同一 False:非同一</returns>
        Public Function Equals(ByVal objInfo As CTrackInfoCollection) As Boolean

            ' A Nothing argument or a different Count returns False before any element is
            ' compared.
            If objInfo Is Nothing Then
                Return False
            End If

            ' 行数が異なる場合、同一のデータではない
            If objInfo.Count <> Me.Count Then
                Return False
            End If

            ' 同一のデータであることを確認する
            Dim iCount As Integer = 0
            Do While iCount <= Me.Count - 1
                ' Order-sensitive, and the element test is CTrackInfo.Equals, which ignores
                ' EditFlag. So a copy stays equal after its tracks are only re-flagged.
                If Not objInfo.Item(iCount).Equals(Me.Item(iCount)) Then
                    Return False
                End If
                iCount += 1
            Loop
            Return True
        End Function

#End Region
#Region "ユーザー定義プロパティ"

        ''' <summary>
        '''	指定されたTrackIDをもつトラック情報を返す
        ''' </summary>
        ''' <param name="TrackID">検索するTrackID</param>
        Public ReadOnly Property ItemByTrackID(ByVal TrackID As Integer) As CTrackInfo
            Get
                Dim iCount As Integer = 0
                Dim objInfo As CTrackInfo
                While iCount <= Me.Count - 1
                    Dim parsedID As Integer
                    ' TrackID is held as text and parsed here, and non-numeric IDs are skipped.
                    ' Integer.TryParse accepts surrounding whitespace and leading zeros, so "007"
                    ' matches 7. The first match in list order is returned.
                    If Integer.TryParse(Me.Item(iCount).TrackSetting.TrackID, parsedID) AndAlso parsedID = TrackID Then
                        objInfo = Me.Item(iCount)
                        Return objInfo
                    End If
                    iCount = iCount + 1
                End While
                Return Nothing
            End Get
        End Property

        ''' <summary>
        '''	指定されたTrackNameをもつトラック情報を返す
        ''' </summary>
        ''' <param name="TrackName">検索するトラック名</param>
        Public ReadOnly Property ItemByTrackName(ByVal TrackName As String) As CTrackInfo
            Get
                ' Nothing or "" returns Nothing without scanning the list. Otherwise the
                ' comparison is ordinal and case-sensitive, and the first match wins.
                If TrackName Is Nothing OrElse TrackName.Equals("") Then Return Nothing
                Dim iCount As Integer = 0
                Dim objInfo As CTrackInfo
                While iCount <= Me.Count - 1
                    If TrackName.Equals(Me.Item(iCount).TrackSetting.TrackName) Then
                        objInfo = Me.Item(iCount)
                        Return objInfo
                    End If
                    iCount = iCount + 1
                End While
                Return Nothing
            End Get
        End Property

        ''' <summary>
        '''	登録中と登録済みのトラックの登録数を返す
        ''' </summary>
        ''' <returns>トラックの登録数</returns>
        Public Function GetEntryCount() As Integer
            Dim iCount As Integer = 0       ' 登録数
            For iIndex As Integer = 0 To Me.Count - 1
                ' 編集フラグが登録済みならカウントする
                If Me.Item(iIndex).EditFlag = PS.EEditFlag.Registered Then
                    iCount = iCount + 1
                End If
            Next
            Return iCount
        End Function

        ''' <summary>
        ''' 視覚表示でエラー扱いとするデータが含
        ''' まれているか判定する
        ''' </summary>
        ''' <returns>True:エラー有り False:エラー無し</returns>
        Public Function IsError() As Boolean
            For iIndex As Integer = 0 To Me.Count - 1
                ' Returns at the first element flagged OnError or OnErrorDuplicate. An empty
                ' collection gives False.
                If Me.Item(iIndex).IsError Then
                    Return True
                End If
            Next
            Return False
        End Function

        ''' <summary>
        ''' 未保存の編集中データが含まれているか判定する
        ''' </summary>
        ''' <returns>True:編集中データ有り False:編集中データ無し</returns>
        Public Function IsEdited() As Boolean
            For iIndex As Integer = 0 To Me.Count - 1
                ' Returns at the first element flagged Modified, Appended or Deleted. An empty
                ' collection gives False.
                If Me.Item(iIndex).IsEdited Then
                    Return True
                End If
            Next
            Return False
        End Function

#Region "ICopyPastable メンバー"

        ''' <summary>
        '''	クラスのバージョン識別文字列を返す
        ''' </summary>
        ''' <returns>クラスのバージョン識別文字列</returns>
        Public Function VersionKey() As String Implements ICopyPastable.VersionKey
            Return "DataObjectV613"
        End Function

        ''' <summary>
        '''	複製を作成する
        ''' </summary>
        ''' <returns>オブジェクトの複製</returns>
        Public Function Clone() As Object Implements ICopyPastable.Clone
            ' Returns the result of Copy typed as Object, so the clone holds new CTrackInfo
            ' instances from each element's Copy.
            Return Me.Copy
        End Function

        ''' <summary>
        '''	シリアル化に必要なデータをSerializationInfoオブジェクトに書き込む
        ''' </summary>
        ''' <param name="info">データを書き込むためのSerializationInfoオブジェクト</param>
        ''' <param name="context">転送先のStreamingContextオブジェクト</param>
        Public Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext) Implements ICopyPastable.GetObjectData
            ' Only the target type is recorded here, and no member values are added to info.
            info.SetType(GetType(CTrackInfoCollection))
        End Sub

#End Region

        ''' <summary>
        ''' アイテム格納数を返す
        ''' </summary>
        Public Shadows Function DataCount() As Integer Implements ICopyPastable.DataCount
            ' Gives ICopyPastable callers the same element count as CollectionBase.Count.
            Return Count
        End Function
#End Region
    End Class
End Namespace
