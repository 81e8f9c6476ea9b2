' Typed list of CUserInfo entries on top of CollectionBase: the typed members cast to and from its
' untyped List, Copy and Clone build a deep copy entry by entry, and Equals compares entries in
' order. The query methods scan the entries through CUserInfo's edit-flag predicates. The
' ICopyPastable members report a fixed version key and the entry count.
Imports DRADEVIO.bt.psa.v2.DataObject
Imports System.Runtime.Serialization

Namespace UserAuth
    ''' <summary>
    ''' DataObjectEmPPh10.Device.UserAuth.CUserInfoCollection
    ''' </summary>
    ''' <remarks>
    ''' CollectionBaseを継承していることに注意してください。
    ''' </remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectEmPPh10.Device.UserAuth")> _
    Public Class CUserInfoCollection
        Inherits System.Collections.CollectionBase
        Implements DRADEVIO.bt.psa.v2.DataObject.ICopyPastable, ICloneable, ISerializable

        Public Sub New()
            MyBase.New()
        End Sub


        Default Public Property Item(ByVal index As Integer) As CUserInfo
            Get
                ' CType narrows the stored Object. An index outside 0 to Count - 1 throws
                ' ArgumentOutOfRangeException from the list.
                Return CType(List.Item(index), CUserInfo)
            End Get
            Set(ByVal Value As CUserInfo)
                List.Item(index) = Value
            End Set
        End Property


        Public Function Add(ByVal value As CUserInfo) As Integer
            ' CollectionBase rejects Nothing with ArgumentNullException. The return value is the
            ' new entry's index.
            Return List.Add(value)
        End Function

        Public Function IndexOf(ByVal value As CUserInfo) As Integer
            ' The list matches with Object.Equals, not CUserInfo's typed Equals overload, so only
            ' the same instance is found: a Copy of an entry gives -1 here and False in Contains.
            Return List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CUserInfo)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CUserInfo)
            ' Matches by instance, as IndexOf does. CollectionBase throws ArgumentException when
            ' the value is not in the list.
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CUserInfo) As Boolean
            Return (List.Contains(value))
        End Function

        Public Function Copy() As CUserInfoCollection
            Dim obj As CUserInfoCollection
            obj = New CUserInfoCollection()
            For i As Integer = 0 To Count - 1
                ' Each entry is duplicated with CUserInfo.Copy, edit flag included, so the result
                ' shares no entry objects with this list.
                obj.Add(Me(i).Copy())
            Next
            Return obj
        End Function

        Public Overloads Function Equals(ByVal objInfo As CUserInfoCollection) As Boolean
            ' Null は一致しない
            If objInfo Is Nothing Then Return False

            ' 要素数の確認
            If objInfo.Count <> Count Then Return False

            ' 各要素の確認
            For i As Integer = 0 To Count - 1
                ' Calls the other list's entry's Equals, which ignores EditFlag. Entries are
                ' compared by position, so the same entries in a different order are unequal.
                If Not objInfo(i).Equals(Me(i)) Then Return False
            Next

            Return True
        End Function

        ''' <summary>
        ''' 登録済みまたはエラー状態の件数を返します
        ''' </summary>
        Public Function GetEntryCount() As Integer
            Dim cnt As Integer = 0
            For i As Integer = 0 To Count - 1
                ' Counts the same flags as CUserInfo.IsExist, so NotRegistered entries are not
                ' counted.
                If Me(i).IsEntry Or Me(i).IsError() Then cnt += 1
            Next
            Return cnt
        End Function

        ''' <summary>
        ''' 1件でもエラーの情報を含むなら true を返す
        ''' </summary>
        ''' <returns>エラーの項目を1件でも含むなら true、そうでなければ false を返します</returns>
        Public Function IsError() As Boolean
            For i As Integer = 0 To Count - 1
                If Me(i).IsError Then
                    Return True
                End If
            Next
            Return False
        End Function

        ''' <summary>
        ''' 1件でも編集済み情報を含むなら true を返す
        ''' </summary>
        ''' <returns>編集済みの項目を1件でも含むなら true、そうでなければ false を返します</returns>
        Public Function IsEdited() As Boolean
            For i As Integer = 0 To Count - 1
                If Me(i).IsEdited() Then
                    Return True
                End If
            Next
            Return False
        End Function


        ''' <summary>
        ''' オブジェクトのバージョンを表すキー
        ''' </summary>
        Public Function VersionKey() As String Implements DRADEVIO.bt.psa.v2.DataObject.ICopyPastable.VersionKey
            Return "DataObjectEmPPh10"
        End Function

        Public Function Clone() As Object Implements ICloneable.Clone
            Return Copy()
        End Function

        Public Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext) Implements System.Runtime.Serialization.ISerializable.GetObjectData
            ' Only the target type is recorded in info; no entry values are added to it.
            info.SetType(GetType(CUserInfoCollection))
        End Sub

        Public Function DataCount() As Integer Implements DRADEVIO.bt.psa.v2.DataObject.ICopyPastable.DataCount
            Return Me.Count
        End Function

    End Class
End Namespace
