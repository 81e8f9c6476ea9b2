' Holds the CUserInfo records in a typed, ordered list built on CollectionBase and answers
' questions across them. ItemByAuthNo finds a record by the numeric AuthNo in its AuthUserSetting.
' IsCardIdDuplicate compares a card's AuthData with every other record that is not deleted. The
' status queries defer to each record's EditFlag-based methods. Copy builds a new list from each
' record's Copy, and the ICopyPastable members expose that copy, the count and the version key.
Imports System.Xml.Serialization

Namespace UserAuth
''' <summary>ユーザ情報コレクション</summary>
<XmlType(Namespace:="DataObjectV345.Device.UserAuth")> _
Public Class CUserInfoCollection : Inherits System.Collections.CollectionBase : Implements v2.DataObject.ICopyPastable

	Default Public Property Item(ByVal index As Integer) As CUserInfo
		Get
			Return CType(Me.List.Item(index), CUserInfo)
		End Get
		Set(ByVal Value As CUserInfo)
			Me.List.Item(index) = Value
		End Set
	End Property

	Public Function Add(ByVal value As CUserInfo) As Integer
        Return (Me.List.Add(value))
	End Function

	Public Function IndexOf(ByVal value As CUserInfo) As Integer
        Return (Me.List.IndexOf(value))
	End Function

    Public Sub Insert(ByVal index As Integer, ByVal value As CUserInfo)
		Me.List.Insert(index, value)
	End Sub

	Public Sub Remove(ByVal value As CUserInfo)
		Me.List.Remove(value)
	End Sub

    Public Function Contains(ByVal value As CUserInfo) As Boolean
        Return (Me.List.Contains(value))
    End Function

    ''' <summary>オブジェクトをコピーしてコレクションを返す</summary>
    ''' <returns>コピーしたコレクション</returns>
    Public Function Copy() As CUserInfoCollection

        Dim objCollection As New CUserInfoCollection
        For i As Integer = 0 To Me.Count - 1
            ' Records are copied in order with CUserInfo.Copy, which also carries EditFlag and
            ' IsDisplayValue across.
            objCollection.Add(Me.Item(i).Copy())
        Next

        Return objCollection
    End Function

    ''' <summary>コレクションの内容を比較</summary>
    ''' <param name="objInfo">比較するコレクション</param>
    ''' <returns>True:一致,False:相違</returns>
    Public Function Equals(ByVal objInfo As CUserInfoCollection) As Boolean

        If (objInfo Is Nothing) Then
            Return False
        End If
        If (objInfo.Count <> Me.Count) Then
            Return False
        End If

        For i As Integer = 0 To Me.Count - 1
            ' Each pair goes through CUserInfo.Equals, which ignores EditFlag and the display
            ' state, so records that differ only there compare equal.
            If (objInfo.Item(i).Equals(Me.Item(i)) = False) Then
                Return False
            End If
        Next

        Return True
    End Function


    ''' <summary>
    ''' AuthNoをキーにCUserInfoの参照を取得する
    ''' </summary>
    ''' <param name="AuthNo">AuthNo</param>
    ''' <returns>CUserInfo</returns>
    Public ReadOnly Property ItemByAuthNo(ByVal AuthNo As Integer) As CUserInfo
        Get
            For idx As Integer = 0 To Me.Count - 1
                ' AuthNo values that fail IsNumeric are skipped and the first numeric match wins;
                ' Nothing means no record matched. For example an AuthNo of "12" matches an
                ' argument of 12.
                If (IsNumeric(Me.Item(idx).AuthUserSetting.AuthNo) = True) Then
                    If (CInt(Me.Item(idx).AuthUserSetting.AuthNo) = AuthNo) Then
                        Return Me.Item(idx)
                    End If
                End If
            Next
            Return Nothing
        End Get
    End Property

	''' <summary>データを持っているエントリ数を返す</summary>
	Public Function GetEntryCount() As Integer
		Dim intNum As Integer = 0

        For i As Integer = 0 To Me.Count - 1
            ' Only Registered records count. Modified, Appended and Deleted records are left out,
            ' even though IsEntry treats them as holding data.
            If (Me.Item(i).EditFlag = Common.CEnumDefine.EEditFlag.Registered) Then
                intNum += 1
            End If
        Next
        Return intNum
	End Function

    ''' <summary>エラーデータを含む場合にTrue</summary>
    Public Function IsError() As Boolean
        For i As Integer = 0 To Me.Count - 1
            If (Me.Item(i).IsError() = True) Then
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>未保存データ（編集データ）を含む場合にTrue</summary>
    Public Function IsEdited() As Boolean
        For i As Integer = 0 To Me.Count - 1
            If (Me.Item(i).IsEdited() = True) Then
                Return True
            End If
        Next
        Return False
    End Function

    '''<summary>
    ''' CardIDの重複をチェックする
    ''' </summary>
    Public Function IsCardIdDuplicate(ByVal listIdx As Integer, ByVal CardAuthID As String) As Boolean
        ' The record at listIdx is skipped so it is never compared with itself. A listIdx outside
        ' the list means every record is checked.
        For i As Integer = 0 To Me.Count - 1
            If (i <> listIdx) Then
                ' Deleted records are ignored, so a deleted record's card data does not block
                ' another record.
                If (Me.Item(i).IsDeleted <> True) Then
                    ' VB string = treats Nothing and "" as equal. The method returns False as soon
                    ' as another live record has the same AuthData, and True only when none does.
                    ' For example, with listIdx 2 and a matching record at index 0, the result is
                    ' False.
                    If (Me.Item(i).UserAuthData.AuthData = CardAuthID) Then
                        Return False
                    End If
                End If
            End If
        Next
        Return True
    End Function

    ''' <summary>バージョン情報取得</summary>
    Function VersionKey() As String Implements v2.DataObject.ICopyPastable.VersionKey
        ' CTrackInfoCollection returns the same key.
        Return "DataObjectV345"
    End Function

    ''' <summary>コピー処理</summary>
    Function Clone() As Object Implements v2.DataObject.ICopyPastable.Clone
        ' Clone returns what Copy returns.
        Return Me.Copy()
    End Function

    ''' <summary>
    ''' Serializeの内容を決める
    ''' </summary>
    ''' <param name="info">シリアライズ情報</param>
    ''' <param name="context">データの転送先情報</param>
    Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext) Implements v2.DataObject.ICopyPastable.GetObjectData
        ' Only the type is set; no record data is written into info.
        info.SetType(GetType(CUserInfoCollection))
    End Sub

    ''' <summary>
    ''' データ数を返す
    ''' </summary>
    Function DataCount() As Integer Implements v2.DataObject.ICopyPastable.DataCount
        ' Counts every record whatever its EditFlag, unlike GetEntryCount.
        Return Count
    End Function
End Class    '' end class CUserInfoCollection
End Namespace
