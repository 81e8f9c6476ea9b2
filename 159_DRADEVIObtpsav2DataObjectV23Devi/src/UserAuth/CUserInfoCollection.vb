' Typed list of CUserInfo entries built on CollectionBase, with a lookup by authentication number
' and summary checks over the entries' edit flags. Copy rebuilds the list from each entry's Copy,
' and Clone returns that result for ICloneable callers. Equals compares two lists index by index
' with the entry-level Equals, so order matters. VersionKey and DataCount meet ICopyPastable with
' a fixed version string and the item count.
Imports System
Imports System.Xml.Serialization
Imports System.Runtime.Serialization
Imports DRADEVIO.bt.psa.v2.DataObject
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine

Namespace UserAuth
    <XmlType(Namespace:="DataObjectV23.Device.UserAuth")> _
    Public Class CUserInfoCollection
        Inherits CollectionBase
        Implements ICopyPastable

#Region "コンストラクタ"
        Public Sub New()
            MyBase.New()
        End Sub
#End Region

#Region "インデクサ"
        ''' <summary>
        ''' CollectionBase throws ArgumentOutOfRangeException for an index outside 0 to Count - 1.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CUserInfo
            Get
                Return CType(Me.List.Item(index), CUserInfo)
            End Get
            Set(ByVal value As CUserInfo)
                Me.List.Item(index) = value
            End Set
        End Property
#End Region

#Region "メソッド (Public)"

        ''' <summary>
        ''' CollectionBase's default validation throws ArgumentNullException for Nothing, so every
        ''' stored entry is non-null.
        ''' </summary>
        Public Function Add(ByVal value As CUserInfo) As Integer
            Return Me.List.Add(value)
        End Function

        ''' <summary>
        ''' These lookups go through Object.Equals. CUserInfo.Equals(CUserInfo) is only an overload,
        ''' so IndexOf, Remove and Contains find the same instance, not an equal copy.
        ''' </summary>
        Public Function IndexOf(ByVal value As CUserInfo) As Integer
            Return Me.List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CUserInfo)
            Me.List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CUserInfo)
            ' Throws ArgumentException from CollectionBase when the instance is not present.
            Me.List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CUserInfo) As Boolean
            Return Me.List.Contains(value)
        End Function

#Region "コピー"   '2010/03/09

        ''' <summary>
        ''' Order is preserved and each entry comes from its own Copy, so the result compares equal
        ''' to the source under Equals.
        ''' </summary>
        Public Function Copy() As CUserInfoCollection
            Dim CopyTo As New CUserInfoCollection
            For Ct As Integer = 0 To Me.Count - 1
                CopyTo.Add(Me(Ct).Copy)
            Next

            Return CopyTo
        End Function

#End Region

#Region "一致"   '2010/03/09

        ''' <summary>
        ''' Nothing or a different count returns False immediately. Otherwise entries are paired by
        ''' index, so the same users in another order are not equal, and differences in EditFlag
        ''' alone are ignored.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As Device.UserAuth.CUserInfoCollection) As Boolean
            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Me.Count Then Return False
            For Ct As Integer = 0 To Me.Count - 1
                If objInfo(Ct).Equals(Me(Ct)) = False Then Return False
            Next
            Return True
        End Function

#End Region

#Region "要素へのアクセス"    '2010/03/11

        '--- キーは、認証NO
        Public Overloads ReadOnly Property ItemByAuthNo(ByVal AuthNo As Integer) As CUserInfo
            Get
                ' AuthNo is stored as text. IsNumeric skips entries that cannot be read as a
                ' number, and Convert.ToInt32 turns the rest into an integer to compare. For
                ' example, a stored "0012" matches AuthNo 12. The first match wins, and Nothing
                ' means none was found.
                Dim MyResult As CUserInfo = Nothing
                For Ct As Integer = 0 To Me.Count - 1
                    If IsNumeric(Me(Ct).AuthUserSetting.AuthNo) Then
                        If Convert.ToInt32(Me(Ct).AuthUserSetting.AuthNo) = AuthNo Then
                            MyResult = Me.Item(Ct)
                            Exit For
                        End If
                    End If
                Next
                Return MyResult
            End Get
        End Property

#End Region

#Region "登録済みの設定値数を取得する"  '2010/03/15

        ''' <summary>
        ''' Counts Registered entries only, so Modified, Appended and Deleted ones are excluded. For
        ''' example, flags Registered, Deleted, Appended give 1.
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
        ''' Returns True at the first entry in either error state; an empty list gives False.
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
        ''' Returns True at the first entry with a pending edit; an empty list gives False.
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
            ' Constant tag, the same for every instance and for CTrackInfoCollection.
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
            ' Delegates to Copy, so the clone holds per-entry copies, not shared entries.
            Dim CopyTo As CUserInfoCollection = Me.Copy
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
            ' Sets CollectionBase as the serialized type and adds no values, so no entries are
            ' written by this path.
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
