' Keeps an ordered list of CUserInfo entries on top of CollectionBase and adds operations that act
' on the whole list. The typed members (indexer, Add, IndexOf, Insert, Remove, Contains) pass
' straight to the inner List. Copy, Equals and the status queries walk the entries by index and
' hand each entry to its own Copy, Equals, IsError, IsEdited, IsDeleted or EditFlag. ItemByAuthNo
' and IsCardIdDuplicate search through each entry's AuthUserSetting and UserAuthData members. The
' ICopyPastable members send cloning to Copy and report the element count and a fixed version key.
Imports System
Imports System.Xml.Serialization
Imports System.Collections
Imports System.Collections.Specialized
Imports System.Text

Imports DRADEVIO.bt.psa.v4.DataObjectV711.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV711.Device.AdminSetting.Permanent.CAuthDeviceSetting

Namespace UserAuth
    ''' <summary>
    ''' ユーザー情報クラスのコレクション
    ''' </summary>
	<System.Xml.Serialization.XmlType([Namespace]:="DataObjectV711.Device.UserAuth")> _
    Public Class CUserInfoCollection
        Inherits CollectionBase
        Implements DRADEVIO.bt.psa.v2.DataObject.ICopyPastable

        ''' <summary>
        ''' インデクサ
        ''' </summary>
        ''' <param name="index">インデックス</param>
        ''' <value>an Integer</value>
        Public Default Property Item(ByVal index As Integer) As CUserInfo
            Get
                ' Casts the stored object back to CUserInfo; an index outside 0 to Count-1 makes
                ' the CollectionBase list throw ArgumentOutOfRangeException.
                Return CType(List(index), CUserInfo)
            End Get
            Set(ByVal value As CUserInfo)
                List(index) = value
            End Set
        End Property

        ''' <summary>
        ''' 追加
        ''' </summary>
        ''' <param name="value">追加情報</param>
        Public Function Add(ByVal value As CUserInfo) As Integer
            ' Returns the zero-based position the entry was appended at; adding the same entry
            ' twice is not rejected here.
            Return (List.Add(value))
        End Function

        ''' <summary>
        ''' 検索
        ''' </summary>
        ''' <param name="value">対象情報</param>
        ''' <returns>成否</returns>
        Public Function IndexOf(ByVal value As CUserInfo) As Integer
            ' Returns -1 when the entry is not in the list.
            Return (List.IndexOf(value))
        End Function

        ''' <summary>
        ''' 挿入
        ''' </summary>
        ''' <param name="index">挿入位置</param>
        ''' <param name="value">挿入情報</param>
        Public Sub Insert(ByVal index As Integer, ByVal value As CUserInfo)
            List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' 削除
        ''' </summary>
        ''' <param name="value">削除情報</param>
        Public Sub Remove(ByVal value As CUserInfo)
            ' Removes the first matching occurrence only.
            List.Remove(value)
        End Sub

        ''' <summary>
        ''' 検索
        ''' </summary>
        ''' <param name="value">対象情報</param>
        ''' <returns>存在するかどうかのBool値</returns>
        Public Function Contains(ByVal value As CUserInfo) As Boolean
            Return (List.Contains(value))
        End Function


        ''' <summary>
        ''' オブジェクトの複製を行います。
        ''' </summary>
        ''' <returns>複製されたインスタンス</returns>
        Public Function Copy() As CUserInfoCollection
            Dim tmpObj As CUserInfoCollection

            ' オブジェクトの複製
            tmpObj = New CUserInfoCollection

            ' Walks the entries in index order, so the new collection keeps the same order and
            ' holds whatever CUserInfo.Copy returns for each one, not the original references; an
            ' empty collection gives an empty copy.
            For ii As Integer = 0 To Me.Count - 1
                tmpObj.Add(Me(ii).Copy)
            Next

            Copy = tmpObj

        End Function	'終了

        ''' <summary>
        ''' オブジェクトの比較を行います。
        ''' </summary>
        ''' <param name="objInfo">判定対象のCUserInfoCollection</param>
        Public Overloads Function Equals(ByVal objInfo As CUserInfoCollection) As Boolean

            ' Comparing with Nothing gives False instead of throwing.
            If objInfo Is Nothing Then Return False

            Dim blnResult As Boolean

            With objInfo

                ' Lists of different length never match. After this check the comparison goes
                ' position by position, so the same entries in a different order compare unequal,
                ' and each pair is compared with objInfo's entry as the receiver.
                If .Count <> Me.Count Then Return False
                blnResult = True

                For ii As Integer = 0 To Me.Count - 1
                    If .Item(ii).Equals(Me.Item(ii)) = False Then Return False
                Next

            End With

            Return blnResult

        End Function


        ''' <summary>
        ''' Linear search that returns the first entry whose AuthNo passes IsNumeric and converts to
        ''' the requested number. Entries with a non-numeric AuthNo are skipped, and Nothing comes
        ''' back when no entry matches or the list is empty.
        ''' </summary>
        Public ReadOnly Property ItemByAuthNo(ByVal AuthNo As Integer) As CUserInfo
            Get
                For ii As Integer = 0 To Me.Count - 1
                    If (IsNumeric(Me.Item(ii).AuthUserSetting.AuthNo)) Then
                        If Convert.ToInt32(Me.Item(ii).AuthUserSetting.AuthNo) = AuthNo Then
                            Return Me.Item(ii)

                        End If
                    End If
                Next

                Return Nothing
            End Get
        End Property	'終了

        Public Function GetEntryCount() As Integer

            Dim EntryCount As Integer = 0

            For ii As Integer = 0 To Me.Count - 1
                ' Only entries whose flag is exactly Registered are counted; entries in any other
                ' EditFlag state are left out.
                If (Me.Item(ii).EditFlag = EEditFlag.Registered) Then
                    EntryCount += 1
                End If
            Next

            Return EntryCount

        End Function	' 終了

        ''' <summary>
        ''' Stops at the first entry that reports an error; an empty collection gives False.
        ''' </summary>
        Public Function IsError() As Boolean

            For ii As Integer = 0 To Me.Count - 1
                If (Me.Item(ii).IsError()) Then
                    Return True
                End If
            Next

            Return False

        End Function	'終了

        ''' <summary>
        ''' Stops at the first edited entry; an empty collection gives False.
        ''' </summary>
        Public Function IsEdited() As Boolean

            For ii As Integer = 0 To Me.Count - 1
                If (Me.Item(ii).IsEdited()) Then
                    Return True
                End If
            Next

            Return False

        End Function

        ''' <summary>
        ''' Skips the entry at listIdx and every entry whose IsDeleted is True, and returns False at
        ''' the first remaining entry whose UserAuthData.AuthData equals CardAuthID; True means no
        ''' such entry exists. Example: entries 0 and 1 both hold card ID A and neither is deleted,
        ''' so listIdx 0 with A finds entry 1 and gives False; once entry 1 is deleted the same call
        ''' gives True. A listIdx outside the list excludes no entry.
        ''' </summary>
        Public Function IsCardIdDuplicate(ByVal listIdx As Integer, ByVal CardAuthID As String) As Boolean

            For ii As Integer = 0 To Me.Count - 1
                If ((ii <> listIdx) AndAlso _
                        (Not Me.Item(ii).IsDeleted()) AndAlso _
                        (Me.Item(ii).UserAuthData.AuthData = CardAuthID)) Then
                    Return False
                End If
            Next

            Return True

        End Function	'終了

        Public Function VersionKey() As String Implements DRADEVIO.bt.psa.v2.DataObject.ICopyPastable.VersionKey

            ' The key is fixed and does not depend on the contents of the collection.
            Return "DataObjectV711"

        End Function
        Public Function Clone() As Object Implements DRADEVIO.bt.psa.v2.DataObject.ICopyPastable.Clone

            ' Clone reuses Copy, so an ICopyPastable clone has the same per-entry copying and
            ' ordering.
            Return Copy()

        End Function

        ''' <summary>
        ''' シリアル化するためのメソッド
        ''' </summary>
        Public Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext) Implements DRADEVIO.bt.psa.v2.DataObject.ICopyPastable.GetObjectData

            ' Records only the runtime type in the SerializationInfo; no entries are written to
            ' info here.
            info.SetType([GetType])

        End Sub

        Public Function DataCount() As Integer Implements DRADEVIO.bt.psa.v2.DataObject.ICopyPastable.DataCount

            ' Counts every entry, including those whose IsDeleted is True.
            Return Me.Count

        End Function


    End Class
End Namespace

