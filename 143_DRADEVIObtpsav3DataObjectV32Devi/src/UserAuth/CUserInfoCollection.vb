' Holds the ordered list of CUserInfo records on top of CollectionBase, with typed members that
' cast or pass values through the base List. Copy and Equals work element by element through
' CUserInfo.Copy and CUserInfo.Equals, and the status checks ask each record's EditFlag-based
' methods, stopping at the first hit. ItemByAuthNo and IsCardIdDuplicate scan the list by
' position, reading each record's AuthUserSetting.AuthNo and UserAuthData.AuthData.
Imports System.Runtime.Serialization
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v2.DataObject

Namespace UserAuth
<XmlType(Namespace:="DataObjectV32.Device.UserAuth")> _
Public Class CUserInfoCollection
    Inherits CollectionBase
    Implements ICopyPastable

    Public Sub New()
        MyBase.New()
    End Sub

    Default Public Property Item(ByVal index As Integer) As CUserInfo
        Get
            Return CType(List(index), CUserInfo)
        End Get
        Set(ByVal value As CUserInfo)
            List(index) = value
        End Set
    End Property

#Region "Collection Extends Method"

    Public Function Add(ByVal value As CUserInfo) As Integer
        Return (List.Add(value))
    End Function

    ''' <summary>
    ''' CollectionBase searches with Object.Equals, which CUserInfo does not override, so IndexOf,
    ''' Contains and Remove find only the same instance, not an equal copy.
    ''' </summary>
    Public Function IndexOf(ByVal value As CUserInfo) As Integer
        Return (List.IndexOf(value))
    End Function

    Public Sub Insert(ByVal index As Integer, ByVal value As CUserInfo)
        List.Insert(index, value)
    End Sub

    Public Sub Remove(ByVal value As CUserInfo)
        List.Remove(value)
    End Sub

    Public Function Contains(ByVal value As CUserInfo) As Boolean
        Return (List.Contains(value))
    End Function

#End Region 'Collection Extends Method

#Region "ICopyPastable Members"

    ''' <summary>
    ''' The new list holds separate CUserInfo objects from CUserInfo.Copy, in the same order.
    ''' </summary>
    Public Function Copy() As CUserInfoCollection
        Dim objInfo As New CUserInfoCollection

        For i As Integer = 0 To Count - 1
            objInfo.Add(Me.Item(i).Copy)
        Next i
        Return objInfo
    End Function

    ''' <summary>
    ''' Records are compared by position through CUserInfo.Equals, so EditFlag differences between
    ''' records are not detected.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CUserInfoCollection) As Boolean
        If objInfo Is Nothing Then
            Return False
        End If
        If objInfo.Count <> Me.Count Then
            Return False
        End If
        For i As Integer = 0 To Me.Count - 1
            If objInfo.Item(i).Equals(Me.Item(i)) = False Then
                Return False
            End If
        Next i
        Return True
    End Function

#End Region

#Region "Collection Extends Information"
    ''' <summary>
    ''' ユーザー情報の内、AuthNoをキーとする情報を返す
    ''' </summary>
    Public ReadOnly Property ItemByAuthNo(ByVal AuthNo As Integer) As CUserInfo
        Get
            ' An AuthNo that IsNumeric rejects, including an empty one, is skipped; "007" converts
            ' to 7 and matches AuthNo 7. The first match in list order is returned, and Nothing
            ' when none matches.
            For i As Integer = 0 To Me.Count - 1
                If IsNumeric(Me.Item(i).AuthUserSetting.AuthNo) AndAlso _
                    Convert.ToInt32(Me.Item(i).AuthUserSetting.AuthNo) = AuthNo Then
                    Return Me.Item(i)
                End If
            Next i
            Return Nothing
        End Get
    End Property

    Public Function GetEntryCount() As Integer
        '編集したユーザ登録数を取得する
        Dim iCounter As Integer

        ' iCounter starts at the Integer default of 0; only Registered records are counted, not
        ' Modified or Appended ones.
        For i As Integer = 0 To Me.Count - 1
            If Me.Item(i).EditFlag = Common.CEnumDefine.EEditFlag.Registered Then
                iCounter += 1
            End If
        Next i
        Return iCounter
    End Function

    Public Function IsError() As Boolean
        For i As Integer = 0 To Me.Count - 1
            If Me.Item(i).IsError() = True Then
                Return True
            End If
        Next i

        Return False
    End Function

    Public Function IsEdited() As Boolean
        For i As Integer = 0 To Me.Count - 1
            If Me.Item(i).IsEdited() = True Then
                Return True
            End If
        Next i

        Return False
    End Function

    ''' <summary>
    ''' Returns True when no other non-deleted record holds CardAuthID and False when one does. For
    ''' card IDs "A", "A" marked Deleted and "B", listIdx 2 with "A" returns False because index 0
    ''' matches, while listIdx 0 with "A" returns True.
    ''' </summary>
    Public Function IsCardIdDuplicate(ByVal listIdx As Integer, ByVal CardAuthID As String) As Boolean
        For idx As Integer = 0 To Me.Count() - 1
            If idx = listIdx Then
                '同じインデックスの場合は重複チェック対象としない
                Continue For
            End If

            If Me(idx).IsDeleted() Then
                '削除指定となっているものはチェック対象としない
                Continue For
            End If

            ' The = operator treats Nothing and an empty string as equal, so two records with no
            ' card ID count as a match.
            If Me(idx).UserAuthData.AuthData = CardAuthID Then
                'Idxが異なっており同じカードIDかつ削除指定となっていないデータがある場合はエラー
                Return False
            End If
        Next

        Return True
    End Function


#End Region

#Region "Public 情報バージョン取得 処理"
    ''' <summary>
    ''' 情報バージョンを返す
    ''' </summary>
    Public Function VersionKey() As String Implements ICopyPastable.VersionKey
        Return "DataObjectV32"
    End Function
#End Region

#Region "Public  Clone 処理"
    ''' <summary>
    ''' 各データ項目をコピー
    ''' </summary>
    Public Function Clone() As Object Implements ICloneable.Clone

        Return Copy()

    End Function
#End Region

#Region "IDeepCloneable Members"
    ''' <summary>
    ''' コピー元オブジェクトに対し、ディープコピーで複製する設定を行う
    ''' </summary>
    ''' <remarks>二重ディープコピーを行わないために使用</remarks>
    Public Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext) Implements System.Runtime.Serialization.ISerializable.GetObjectData
        ' Only the runtime type is written to info; the records themselves are not added.
        info.SetType(GetType(CUserInfoCollection))
    End Sub
#End Region

    ''' <summary>
    ''' データ数を返す
    ''' </summary>
    Public Function DataCount() As Integer Implements ICopyPastable.DataCount

        Return Me.Count

    End Function
End Class
End Namespace
