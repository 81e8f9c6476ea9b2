' A typed list of CSnmpUser entries built on CollectionBase, which keeps the items in its inner
' List; CSnmp holds one as its UserList. The typed members cast or pass straight through to that
' inner list, and Copy and Equals work position by position. The two AccessType lookups scan from
' index 0 and stop at the first match. IsSetPassword uses that lookup to check the "ReadWrite" and
' "ReadOnly" users.
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting.Network.Parameter


Namespace AdminSetting.Network
    '===============================================================================
    ''' <summary>
    ''' シーケンス情報を管理する。
    ''' </summary>
    '''----------------------------------------------------------------------------
    ''' <vsixej>
    ''' <history>
    ''' 	9・6・5  v3.0 EnableSnmV3を削除
    ''' </history>
    ''' </vsixej>

    <System.Xml.Serialization.XmlType(TypeName:="UserList")> _
    Public Class CUserList
        Inherits System.Collections.CollectionBase

#Region "コンストラクタ"
        '===============================================================================
        ''' <summary>
        ''' 
        ''' </summary>
        '''----------------------------------------------------------------------------
        ''' <vsixej>
        ''' <overview></overview>
        ''' <history>
        ''' </history>
        ''' </vsixej>
        Default Property Item(ByVal index As Integer) As CSnmpUser
            Get
                ' An index outside 0 to Count-1 raises ArgumentOutOfRangeException from the inner
                ' list.
                Return CType(List(index), CSnmpUser)
            End Get
            Set(ByVal Value As CSnmpUser)
                List(index) = Value
            End Set
        End Property
        Public Function Add(ByVal value As CSnmpUser) As Integer
            ' Returns the zero-based position where the user was appended.
            Return List.Add(value)
        End Function
        Public Function IndexOf(ByVal value As CSnmpUser) As Integer
            Return List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CSnmpUser)
            List.Insert(index, value)
        End Sub


        Public Sub Remove(ByVal value As CSnmpUser)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CSnmpUser) As Boolean
            Return List.Contains(value)
        End Function

        Public Function Copy() As CUserList

            Dim Destination As New CUserList

            Dim i As Integer

            ' When Count is 0 the loop body never runs and an empty list is returned.
            For i = 0 To Count - 1 Step +1

                ' Each element is added as that user's own Copy result, keeping the original
                ' order.
                Destination.Add(Me.Item(i).Copy)

            Next
            Return Destination

        End Function

        Public Overloads Function Equals(ByVal objInfo As CUserList) As Boolean

            Dim i As Integer


            ' A Nothing argument gives False instead of an exception.
            If (objInfo Is Nothing) Then
                Return False
            End If
            ' Lists of different lengths are unequal, and this check also guarantees that
            ' objInfo.Item(i) exists for every i in the loop.
            If (Not (objInfo.Count = Me.Count)) Then
                Return False
            End If

            For i = 0 To Count - 1 Step +1

                ' The comparison is order-sensitive. For example, the same two users held in
                ' swapped positions make this return False.
                If Not objInfo.Item(i).Equals(Item(i)) Then

                    Return False

                End If

            Next

            Return True

        End Function

        Public Function GetItemByAccessType(ByVal _AccessType As String) As CSnmpUser
            Dim i As Integer
            For i = 0 To Count - 1 Step +1
                ' Returns the first user with this AccessType; later entries with the same
                ' AccessType are never reached.
                If Me.Item(i).AccessType = _AccessType Then
                    Return Me.Item(i)
                End If
            Next
            ' Callers get Nothing when no user has that AccessType.
            Return Nothing ' Nothingを返す場合にパフォーマンス的には問題あり
        End Function

        Public Function GetIndexByAccessTypeIndex(ByVal _AccessType As String) As Integer
            Dim i As Integer
            For i = 0 To Count - 1 Step +1
                If Me.Item(i).AccessType = _AccessType Then
                    Return i
                End If
            Next
            ' Returns -1 when no user matches, so callers can test for absence without catching an
            ' exception.
            Return -1 ' 見つからない場合は-1を返す
        End Function


        ''' <summary>
        ''' パスワードが１つでもセットされているのであればtrueを返す
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsSetPassword() As Boolean
            Dim w_tmpSnmpUser As CSnmpUser
            ''' (1)ReadWriteユーザーの調査
            w_tmpSnmpUser = Me.GetItemByAccessType("ReadWrite")
            ' Requires a "ReadWrite" user to exist; otherwise the lookup returns Nothing and
            ' reading its flags throws. Or evaluates both flags before the result is tested.
            If w_tmpSnmpUser.IsEnableAuthPassword = True Or w_tmpSnmpUser.IsEnablePrivacyPassword = True Then
                Return True
            End If
            ''' (2)Readユーザーの調査
            w_tmpSnmpUser = Me.GetItemByAccessType("ReadOnly")
            ' The same rule applies to the "ReadOnly" user, which is reached only when the
            ' ReadWrite user has neither password flag set.
            If w_tmpSnmpUser.IsEnableAuthPassword = True Or w_tmpSnmpUser.IsEnablePrivacyPassword = True Then
                Return True
            End If
            Return False
        End Function

#End Region


    End Class
End Namespace
