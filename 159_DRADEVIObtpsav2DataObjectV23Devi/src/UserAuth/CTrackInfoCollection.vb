' Typed list of CTrackInfo entries built on CollectionBase. It adds lookups by track ID and by
' track name, plus summary checks over the entries' edit flags. Copy builds a new collection from
' each entry's Copy, and Clone returns that same result for callers going through ICloneable.
' Equals walks both lists position by position using the entry-level Equals, so order matters.
' VersionKey and DataCount answer ICopyPastable with a fixed version string and the item count.
Imports System
Imports System.Xml.Serialization
Imports System.Runtime.Serialization
Imports DRADEVIO.bt.psa.v2.DataObject
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine

Namespace UserAuth
    <XmlType(Namespace:="DataObjectV23.Device.UserAuth")> _
    Public Class CTrackInfoCollection
        Inherits CollectionBase
        Implements ICopyPastable

#Region "コンストラクタ"
        Public Sub New()
            MyBase.New()
        End Sub
#End Region

#Region "インデクサ"
        ''' <summary>
        ''' CollectionBase throws ArgumentOutOfRangeException unless index is from 0 to Count - 1.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CTrackInfo
            Get
                Return CType(Me.List.Item(index), CTrackInfo)
            End Get
            Set(ByVal value As CTrackInfo)
                Me.List.Item(index) = value
            End Set
        End Property
#End Region

#Region "メソッド (Public)"

        ''' <summary>
        ''' Returns the new item's index. CollectionBase's default validation rejects Nothing with
        ''' ArgumentNullException, so stored entries are non-null, which Copy and the lookups rely
        ''' on.
        ''' </summary>
        Public Function Add(ByVal value As CTrackInfo) As Integer
            Return Me.List.Add(value)
        End Function

        Public Function IndexOf(ByVal value As CTrackInfo) As Integer
            ' IndexOf, Remove and Contains go through Object.Equals. CTrackInfo.Equals(CTrackInfo)
            ' is an overload, not an override, so these methods match only the same instance,
            ' never an equal copy.
            Return Me.List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CTrackInfo)
            Me.List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CTrackInfo)
            ' CollectionBase throws ArgumentException when the instance is not in the list.
            Me.List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CTrackInfo) As Boolean
            Return Me.List.Contains(value)
        End Function

#Region "コピー"   '2010/03/09

        ''' <summary>
        ''' Each entry is replaced by its own Copy in the same position, so the result pairs up
        ''' index by index with the source under Equals.
        ''' </summary>
        Public Function Copy() As CTrackInfoCollection
            Dim CopyTo As New CTrackInfoCollection
            For Ct As Integer = 0 To Me.Count - 1
                CopyTo.Add(Me(Ct).Copy)
            Next

            Return CopyTo
        End Function

#End Region

#Region "一致"   '2010/03/09

        ''' <summary>
        ''' Nothing or a count mismatch returns False before any entry is compared. Entries are then
        ''' compared at the same index, so [A, B] and [B, A] are not equal. The entry comparison
        ''' ignores EditFlag, so lists that differ only in edit state compare equal.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As Device.UserAuth.CTrackInfoCollection) As Boolean
            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Me.Count Then Return False
            For Ct As Integer = 0 To Me.Count - 1
                If objInfo(Ct).Equals(Me(Ct)) = False Then Return False
            Next
            Return True
        End Function

#End Region

#Region "要素へのアクセス（Key = Name）"    '2010/03/11

        ''' <summary>
        ''' Linear scan that parses each entry's TrackID text with Integer.TryParse and skips IDs
        ''' that fail to parse instead of throwing. The first match wins, and Nothing means no
        ''' match. For example, a stored " 12" or "012" both parse to 12 and match TrackID 12.
        ''' </summary>
        Public Overloads ReadOnly Property ItemByTrackID(ByVal TrackID As Integer) As CTrackInfo
            Get
                Dim MyResult As CTrackInfo = Nothing
                For Ct As Integer = 0 To Me.Count - 1
                    Dim parsedID As Integer
                    If Integer.TryParse(Me(Ct).TrackSetting.TrackID, parsedID) Then
                        If parsedID = TrackID Then
                            MyResult = Me.Item(Ct)
                            Exit For
                        End If
                    End If
                Next
                Return MyResult
            End Get
        End Property

        Public Overloads ReadOnly Property ItemByTrackName(ByVal TrackName As String) As CTrackInfo
            Get
                Dim MyResult As CTrackInfo = Nothing
                ' Nothing or an empty name returns Nothing at once, so an entry with an empty name
                ' can never be found here.
                If TrackName Is Nothing OrElse "".Equals(TrackName) Then
                    Return Nothing
                End If

                For Ct As Integer = 0 To Me.Count - 1
                    ' String.Equals is ordinal and case-sensitive, so "Track1" does not find
                    ' "track1"; the first match wins.
                    If TrackName.Equals(Me(Ct).TrackSetting.TrackName) Then
                        MyResult = Me.Item(Ct)
                        Exit For
                    End If
                Next
                Return MyResult
            End Get
        End Property

#End Region

#Region "登録済みの設定値数を取得する"  '2010/03/15

        ''' <summary>
        ''' Counts Registered only; Modified, Appended and Deleted entries are left out even though
        ''' IsEntry treats them as entries. For example, flags Registered, Modified, Registered give
        ''' 2.
        ''' </summary>
        Public Function GetEntryCount() As Integer
            Dim MyResult As Integer = 0
            For Ct As Integer = 0 To Me.Count - 1
                If Me(Ct).EditFlag = EEditFlag.Registered Then
                    MyResult += 1
                End If
            Next

            Return MyResult
        End Function

#End Region

#Region "エラー状態の確認"    '2010/03/12

        ''' <summary>
        ''' Returns True at the first entry in an error state; an empty collection gives False.
        ''' </summary>
        Public Function IsError() As Boolean
            For Ct As Integer = 0 To Me.Count - 1
                If Me(Ct).IsError = True Then
                    Return True
                End If
            Next
            Return False
        End Function

#End Region

        ''' <summary>
        ''' Returns True at the first entry with a pending change; an empty collection gives False.
        ''' </summary>
        Public Function IsEdited() As Boolean
            For Ct As Integer = 0 To Me.Count - 1
                If Me(Ct).IsEdited = True Then
                    Return True
                End If
            Next
            Return False
        End Function

#Region "バージョン情報取得"   '2010/03/09

        Public Function VersionKey() As String Implements DRADEVIO.bt.psa.v2.DataObject.ICopyPastable.VersionKey
            ' Constant tag, identical for every instance and shared with CUserInfoCollection.
            Return "DataObjectV23"
        End Function

#End Region

        '2013/01/28 Add Start
#Region " ICloneableの実装 "
#Region "概要：　オブジェクトを複製する"
        ''' <summary>
        ''' オブジェクトを複製する
        ''' </summary>
        ''' <returns></returns>
        Public Function Clone() As Object Implements System.ICloneable.Clone
            ' Same per-entry copy as Copy, returned as Object to meet ICloneable.
            Dim CopyTo As CTrackInfoCollection = Me.Copy
            Return CopyTo
        End Function
#End Region
#End Region
        '2013/01/28 Add End

        '2009/12/28 ---->
#Region "GetObjectData"
        ''' <summary>
        ''' シリアライズ時の処理
        ''' </summary>
        ''' <param name="info"></param>
        ''' <param name="context"></param>
        ''' <remarks></remarks>
        Public Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext) Implements System.Runtime.Serialization.ISerializable.GetObjectData
            ' Records CollectionBase as the type in the serialization stream and adds no values to
            ' info, so this path writes no entries.
            info.SetType(GetType(System.Collections.CollectionBase))
        End Sub
#End Region
        '<---- 2009/12/28

#Region "データの個数を返す"            '2010/04/01
        Public Function DataCount() As Integer Implements ICopyPastable.DataCount
            ' Same value as Count.
            Return Me.Count
        End Function
#End Region

#End Region

    End Class
End Namespace
