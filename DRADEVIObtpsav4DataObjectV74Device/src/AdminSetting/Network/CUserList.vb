' Keeps the SNMPv3 users as a typed list built on CollectionBase. The inner List does the storage
' and the index checks, while these members cast to and from CSnmpUser. Copy and Equals walk the
' users in index order, and the access-type lookups return the first user whose AccessType
' matches. IsSetPassword uses GetItemByAccessType to check the ReadWrite user and then the
' ReadOnly user.
Namespace AdminSetting.Network
	<System.Xml.Serialization.XmlType(TypeName:="UserList")> Public Class CUserList
		Inherits CollectionBase
		Public Sub New()

		End Sub

		''' <summary>
		''' An out-of-range index raises ArgumentOutOfRangeException from the inner list. The
		''' getter's CType fails if anything other than a CSnmpUser was stored through the untyped
		''' IList.
		''' </summary>
		Default Public Property Item(ByVal index As Integer) As Parameter.CSnmpUser
			Get
				Return CType(List.Item(index), Parameter.CSnmpUser)
			End Get
			Set(ByVal Value As Parameter.CSnmpUser)
				List.Item(index) = Value
			End Set
		End Property

		''' <summary>
		''' Returns the index the user was placed at, which equals the Count before the call.
		''' </summary>
		Public Function Add(ByVal value As Parameter.CSnmpUser) As Integer
			Return (List.Add(value))
		End Function

		Public Function IndexOf(ByVal value As Parameter.CSnmpUser) As Integer
			Return (List.IndexOf(value))
		End Function

		Public Sub Insert(ByVal index As Integer, ByVal value As Parameter.CSnmpUser)
			List.Insert(index, value)
		End Sub

		''' <summary>
		''' CollectionBase raises ArgumentException when the user is not in the list.
		''' </summary>
		Public Sub Remove(ByVal value As Parameter.CSnmpUser)
			List.Remove(value)
		End Sub

		Public Function Contains(ByVal value As Parameter.CSnmpUser) As Boolean
			Return (List.Contains(value))
		End Function

		''' <summary>
		''' Each user is replaced by its own Copy in the same order, so positions in the new list
		''' match this one.
		''' </summary>
		Public Function Copy() As CUserList
            Dim objNewValue As New CUserList
            For i As Integer = 0 To Me.Count - 1
                objNewValue.Add(Me.Item(i).Copy)
            Next

            Return objNewValue
        End Function

        ''' <summary>
        ''' A Nothing argument is unequal. After that the counts must match, and then users are
        ''' compared pair by pair at the same index. Two lists holding the same users in a different
        ''' order are unequal.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CUserList) As Boolean
            If (objInfo Is Nothing) Then
                Return False
            Else
                If (objInfo.Count <> Me.Count) Then
                    Return False
                End If
                With objInfo
                    Dim A As Integer
                    For A = 0 To Me.Count - 1
                        If (Not (.Item(A).Equals(Me.Item(A)))) Then
                            Return False
                        End If
                    Next
                End With
            End If
            Return True
        End Function

        '指定されたアクセスタイプを持つCSnmpUserのインスタンスを返す
        Public Function GetItemByAccessType(ByVal _AccessType As String) As Parameter.CSnmpUser
            ' The first user in index order with a matching AccessType is returned. A later
            ' duplicate is never returned, and Nothing comes back when no user matches.
            For i As Integer = 0 To Me.Count - 1
                If Me.Item(i).AccessType = _AccessType Then
                    Return Me.Item(i)
                End If
            Next i

            Return Nothing
        End Function

        '指定されたアクセスタイプを持つCSnmpUserが登録されている配列要素番号を返す
        '見つからない場合は、０が返る
        Public Function GetIndexByAccessTypeIndex(ByVal _AccessType As String) As Integer
            For i As Integer = 0 To Me.Count - 1
                If Me.Item(i).AccessType = _AccessType Then
                    Return i
                End If
            Next i

            ' -1 means that no user has the given access type.
            Return -1
        End Function

        'ReadWrite、ReadOnlyのいずれかのユーザにパスワードが設定されているかを返す
        Public Function IsSetPassword() As Boolean
            ' Each lookup result is read without a Nothing check, so the list must hold a
            ' ReadWrite user, and also a ReadOnly user unless the first check already returns
            ' True. Or evaluates both password flags of each user.
            Dim objUser As Parameter.CSnmpUser = GetItemByAccessType("ReadWrite")
            If objUser.IsEnableAuthPassword Or objUser.IsEnablePrivacyPassword Then
                Return True
            End If

            objUser = GetItemByAccessType("ReadOnly")
            If objUser.IsEnableAuthPassword Or objUser.IsEnablePrivacyPassword Then
                Return True
            End If

            Return False
        End Function

	End Class
End Namespace
