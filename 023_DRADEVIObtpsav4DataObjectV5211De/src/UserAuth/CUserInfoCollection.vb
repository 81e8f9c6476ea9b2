' Holds an ordered, typed list of UserAuth.CUserInfo entries on top of CollectionBase, with the
' typed accessors passing straight through to the inner List. Copy builds a new collection by
' adding each entry's own Copy in the same order, and Clone returns that result for the
' ICopyPastable copy path. The query members scan every entry in order: lookup by numeric AuthNo,
' counting registered entries, and checking for errors, edits or a repeated card ID. Equality is
' positional, so the same entries in a different order compare unequal.
Namespace UserAuth
    <Xml.Serialization.XmlType(Namespace:="DataObjectV5211.Device.UserAuth")> _
    Public Class CUserInfoCollection
        Inherits CollectionBase
        Implements v2.DataObject.ICopyPastable

#Region "CollectionBaseによって実装されるメソッド"
        ''' <summary>
        ''' Reads are cast back to CUserInfo, so an object of another type placed through the
        ''' untyped IList makes this getter throw InvalidCastException.
        ''' </summary>
        Default Public Property Item(ByVal Index As Integer) As UserAuth.CUserInfo
            Get
                Return CType(Me.List(Index), UserAuth.CUserInfo)
            End Get
            Set(ByVal value As UserAuth.CUserInfo)
                Me.List(Index) = value
            End Set
        End Property

        Public Function Add(ByVal value As UserAuth.CUserInfo) As Integer
            Return Me.List.Add(value)
        End Function

        Public Function IndexOf(ByVal value As UserAuth.CUserInfo) As Integer
            Return Me.List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal Index As Integer, ByVal value As UserAuth.CUserInfo)
            Me.List.Insert(Index, value)
        End Sub

        Public Sub Remove(ByVal value As UserAuth.CUserInfo)
            Me.List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As UserAuth.CUserInfo) As Boolean
            Return Me.List.Contains(value)
        End Function

        Public Function Copy() As UserAuth.CUserInfoCollection
            Dim myClone As New UserAuth.CUserInfoCollection
            For i As Integer = 0 To Count - 1
                myClone.Add(Me(i).Copy)
            Next
            Return myClone
        End Function

        ''' <summary>
        ''' Returns False for Nothing or a different Count, then compares entry i of objInfo with
        ''' entry i of this list; [A,B] against [B,A] returns False at the first position.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As UserAuth.CUserInfoCollection) As Boolean
            If objInfo Is Nothing Then Return False
            If Not objInfo.Count = Me.Count Then Return False

            For i As Integer = 0 To Count - 1
                If Not objInfo(i).Equals(Me(i)) Then
                    Return False
                End If
            Next

            Return True
        End Function
#End Region

#Region "Public Methods"
        ''' <summary>
        ''' AuthNo(Index)の異なる中間インデックスの情報を取得
        ''' </summary>
        ''' <param name="AuthNo"></param>
        Public ReadOnly Property ItemByAuthNo(ByVal AuthNo As Integer) As UserAuth.CUserInfo
            Get
                ' Returns the first entry whose AuthNo text is numeric and converts to the
                ' requested number, e.g. "3" matches 3; entries with non-numeric AuthNo such as ""
                ' are skipped, and Nothing is returned when none match.
                For i As Integer = 0 To Count - 1
                    If IsNumeric(Me(i).AuthUserSetting.AuthNo) AndAlso Convert.ToInt32(Me(i).AuthUserSetting.AuthNo) = AuthNo Then
                        Return Me(i)
                    End If
                Next
                Return Nothing
            End Get
        End Property

        Public Overloads Function GetEntryCount() As Integer
            Dim retCnt As Integer = 0
            For i As Integer = 0 To Count - 1
                ' Only entries flagged Registered are counted, so the result can be lower than
                ' Count.
                If Me(i).EditFlag = Common.CEnumDefine.EEditFlag.Registered Then
                    retCnt = retCnt + 1
                End If
            Next
            Return retCnt
        End Function

        ''' <summary>
        ''' IsError and IsEdited both stop at the first entry that reports True; an empty collection
        ''' gives False.
        ''' </summary>
        Public Overloads Function IsError() As Boolean
            For i As Integer = 0 To Count - 1
                If Me(i).IsError Then Return True
            Next
            Return False
        End Function

        Public Overloads Function IsEdited() As Boolean
            For i As Integer = 0 To Count - 1
                If Me(i).IsEdited Then Return True
            Next
            Return False
        End Function

        Public Function IsCardIdDuplicate(ByVal listIdx As Integer, ByVal CardAuthID As String) As Boolean
            For i As Integer = 0 To Count - 1
                ' Position listIdx and entries marked deleted are left out, so only the other live
                ' entries are matched against CardAuthID.
                If Not i = listIdx AndAlso Not Me(i).IsDeleted Then
                    'IDが重複しているかチェック
                    If Me(i).UserAuthData.AuthData = CardAuthID Then Return False
                End If
            Next
            Return True
        End Function

#Region "IDataObject Implementation"
        ''' <summary>
        ''' VersionKey
        ''' </summary>
        ''' <returns>String</returns>
        Public Function VersionKey() As String Implements v2.DataObject.ICopyPastable.VersionKey
            Return "DataObjectV5211"
        End Function

        ''' <summary>
        ''' These Implements clauses compile only if ICopyPastable inherits ICloneable and
        ''' ISerializable; Clone hands back the result of Copy typed as Object.
        ''' </summary>
        Public Function Clone() As Object Implements System.ICloneable.Clone
            Return Me.Copy
        End Function

        Public Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo, _
                                 ByVal context As System.Runtime.Serialization.StreamingContext) Implements System.Runtime.Serialization.ISerializable.GetObjectData
            info.SetType(GetType(UserAuth.CUserInfoCollection))
        End Sub

        Public Function DataCount() As Integer Implements v2.DataObject.ICopyPastable.DataCount
            Return Me.Count
        End Function
#End Region
#End Region
    End Class
End Namespace
