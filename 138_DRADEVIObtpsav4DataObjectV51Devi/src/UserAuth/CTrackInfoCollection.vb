' A typed list of CTrackInfo built on CollectionBase, with deep Copy, position-by-position Equals,
' lookups by numeric track ID and by name, and summary queries over the items' edit flags. Through
' ICopyPastable it also provides a version key, Clone (which returns the deep copy) and an item
' count.
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.Common
Imports DRADEVIO.bt.psa.v2.DataObject
Imports System.Xml.Serialization

Namespace UserAuth
    ''' <summary>
    '''  Security認証のAccount_Track情報を一つにまとめたデータオブジェクト
    ''' </summary>
    <XmlType(Namespace:="DataObjectV51.Device.UserAuth")> _
    Public Class CTrackInfoCollection
        Inherits System.Collections.CollectionBase
        Implements ICopyPastable

        Public Sub New()

        End Sub

        Default Public Property Item(ByVal index As Integer) As CTrackInfo
            Get
                ' The cast assumes every stored item is a CTrackInfo. The typed Add, Insert and
                ' setter here only accept that type.
                Return (CType(Me.List.Item(index), CTrackInfo))
            End Get
            Set(ByVal Value As CTrackInfo)
                Me.List.Item(index) = Value
            End Set
        End Property

        Public Function Add(ByVal value As CTrackInfo) As Integer
            Return Me.List.Add(value)
        End Function

        ''' <summary>
        ''' The underlying non-generic list compares with Object.Equals, so IndexOf, Contains and
        ''' Remove do not use the typed Equals(CTrackInfo) overload.
        ''' </summary>
        Public Function IndexOf(ByVal value As CTrackInfo) As Integer
            Return (Me.List.IndexOf(value))
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CTrackInfo)
            Me.List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CTrackInfo)
            Me.List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CTrackInfo) As Boolean
            Return (Me.List.Contains(value))
        End Function

        ''' <summary>
        ''' CTrackInfoCollection のコピーを生成する。
        ''' </summary>
        ''' <returns>生成したコピー</returns>
        Public Function Copy() As CTrackInfoCollection
            Dim objInfo As New CTrackInfoCollection
            ' Each element is copied through CTrackInfo.Copy, so the new collection shares no
            ' track objects with this one.
            For index As Integer = 0 To Me.Count - 1
                objInfo.Add(Me.Item(index).Copy())
            Next

            Return (objInfo)
        End Function

        ''' <summary>
        '''  一致確認
        ''' </summary>
        Public Function Equals(ByVal objInfo As CTrackInfoCollection) As Boolean
            If objInfo Is Nothing Then Return False

            ' Order matters: equal counts are required, then items are compared by position, so
            ' the same tracks in a different order are not equal.
            If Not (objInfo.Count = Me.Count) Then Return (False)

            For index As Integer = 0 To Me.Count - 1
                If Not (objInfo.Item(index).Equals(Me.Item(index))) Then Return (False)
            Next

            Return True
        End Function

        Public ReadOnly Property ItemByTrackID(ByVal [TrackID] As Integer) As CTrackInfo
            Get
                For index As Integer = 0 To Me.Count - 1
                    Dim parsedID As Integer
                    ' IsNumeric screens out non-numeric IDs, and TryParse still rejects numeric
                    ' non-integers. For example, "007" parses to 7 and matches 7, while "1.5"
                    ' passes IsNumeric, fails TryParse and is skipped. Returns the first match, or
                    ' Nothing.
                    If IsNumeric(Me.Item(index).TrackSetting.TrackID) Then
                        If Integer.TryParse(Convert.ToString(Me.Item(index).TrackSetting.TrackID), parsedID) AndAlso parsedID = [TrackID] Then
                            Return (Me.Item(index))
                        End If
                    End If
                Next

                Return (Nothing)
            End Get
        End Property

        Public ReadOnly Property ItemByTrackName(ByVal [TrackName] As String) As CTrackInfo
            Get
                ' A Nothing or empty name never matches. Otherwise the comparison is the
                ' case-sensitive String.Equals, and the first match wins.
                If TrackName Is Nothing OrElse "".Equals(TrackName) Then Return (Nothing)

                For index As Integer = 0 To Me.Count - 1
                    If [TrackName].Equals(Me.Item(index).TrackSetting.TrackName) Then
                        Return (Me.Item(index))
                    End If
                Next

                Return (Nothing)
            End Get
        End Property

        ''' <summary>
        '''   登録しているTrack情報を返却
        ''' </summary>
        Public Function GetEntryCount() As Integer
            Dim entryCount As Integer = 0
            For index As Integer = 0 To Me.Count - 1
                ' Counts only Registered, not every state IsEntry accepts. For example, flags
                ' Registered, Modified and NotRegistered give 1.
                If (Me.Item(index).EditFlag = CEnumDefine.EEditFlag.Registered) Then
                    entryCount += 1
                End If
            Next

            Return entryCount

        End Function

        ''' <summary>
        ''' 保持している Track 情報に 1 件でもエラーがあるか否かを返す。
        ''' </summary>
        Public Function IsError() As Boolean
            For index As Integer = 0 To Me.Count - 1
                If Me.Item(index).IsError Then Return (True)
            Next

            Return False
        End Function

        ''' <summary>
        ''' 保持している Track 情報に 1 件でも編集されたことがあるか否かを返す。
        ''' </summary>
        Public Function IsEdited() As Boolean
            For index As Integer = 0 To Me.Count - 1
                If Me.Item(index).IsEdited Then Return (True)
            Next

            Return False
        End Function

        ''' <summary>
        '''   バージョンの確認
        ''' </summary>
        Public Function VersionKey() As String Implements DRADEVIO.bt.psa.v2.DataObject.ICopyPastable.VersionKey
            ' A fixed identifier that ICopyPastable users can compare to recognise this
            ' data-object version.
            Return ("DataObjectV51")
        End Function

        ''' <summary>
        ''' 複写する
        ''' </summary>
        Public Function Clone() As Object Implements System.ICloneable.Clone
            Return (Copy())
        End Function

        ''' <summary>
        '''  シリアライズデータの保存
        ''' </summary>
        Public Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext) Implements System.Runtime.Serialization.ISerializable.GetObjectData
            ' Records only the type and adds no item values to the serialization info.
            info.SetType(GetType(CTrackInfoCollection))
        End Sub

        ''' <summary>
        '''   要素数の取得
        ''' </summary>
        Public Function DataCount() As Integer Implements DRADEVIO.bt.psa.v2.DataObject.ICopyPastable.DataCount
            Return Count
        End Function

    End Class


End Namespace
