' Keeps an ordered, typed collection of CSnmpUser entries on top of CollectionBase, whose inner
' List holds the items. The typed members pass straight through to that list. Copy and Equals work
' position by position, and the lookup functions find the first entry with a given AccessType.
' IsSetPassword builds on GetItemByAccessType and checks the "ReadWrite" entry before the
' "ReadOnly" one.
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network
<Serializable(), System.Xml.Serialization.XmlType(Namespace:="DataObjectV30.Device.AdminSetting.Network")> _
Public Class CUserList
    Inherits CollectionBase

    ''' <summary>
    ''' An index outside 0 to Count - 1 raises ArgumentOutOfRangeException from the inner list.
    ''' </summary>
    Default Public Property Item(ByVal index As Integer) As CSnmpUser
        Get
            Return List.Item(index)
        End Get
        Set(ByVal Value As CSnmpUser)
            List.Item(index) = Value
        End Set
    End Property

    Public Function Add(ByVal value As CSnmpUser) As Integer
        ' Returns the position at which the item was appended.
        Add = List.Add(value)
    End Function

    Public Function IndexOf(ByVal value As CSnmpUser) As Integer
        IndexOf = List.IndexOf(value)
    End Function

    Public Sub Insert(ByVal index As Integer, ByVal value As CSnmpUser)
        List.Insert(index, value)
    End Sub

    Public Sub Remove(ByVal value As CSnmpUser)
        List.Remove(value)
    End Sub

    Public Function Contains(ByVal value As CSnmpUser) As Boolean
        Contains = List.Contains(value)
    End Function

#Region "Add_101118"
#Region "Copy(), Equals() "
    ''' <summary>
    ''' Fills a new list with each element's Copy result in the same order; an empty list yields an
    ''' empty copy.
    ''' </summary>
    Public Function Copy() As CUserList
        'Copy()
        Dim ret As New CUserList
        Dim loopCnt As Integer
        For loopCnt = 0 To Count - 1
            ret.Add(Me(loopCnt).Copy)
        Next
        Copy = ret
    End Function

    ''' <summary>
    ''' Nothing or a different Count gives False at once. Otherwise elements are compared pairwise
    ''' by position, so the same users in another order are unequal, and two empty lists are equal.
    ''' </summary>
    Public Function Equals(ByVal objInfo As CUserList) As Boolean
        'Equals()
        If objInfo Is Nothing Then
            Equals = False
            Exit Function
        End If
        If objInfo.Count <> Count Then
            Equals = False
            Exit Function
        End If
        Dim loopCnt As Integer
        For loopCnt = 0 To Count - 1
            ' Calls Equals on the other list's element, passing this list's element as the
            ' argument.
            If objInfo.Item(loopCnt).Equals(Me.Item(loopCnt)) = False Then
                Equals = False
                Exit Function
            End If
        Next
        Equals = True
    End Function
#End Region
#Region "Function"
    '
    ' 機能      : AccessType値による排他取得
    '
    ' 返り値    : 該当要素
    '
    ' 機能説明  : 
    '
    ' 備考      : 添字指定
    ' 
    Public Function GetItemByAccessType(ByVal _AccessType As String) As CSnmpUser
        ' Linear scan with VB string comparison. With duplicate AccessType values the lowest index
        ' wins, and no match returns Nothing.
        Dim count As Integer
        For count = 0 To Me.Count - 1
            If Me.Item(count).AccessType = _AccessType Then
                Return Me.Item(count)
            End If
        Next
        Return Nothing
    End Function
    Public Function GetIndexByAccessTypeIndex(ByVal _AccessType As String) As Integer
        ' Same scan as GetItemByAccessType, but it returns the position, or -1 when no entry
        ' matches.
        Dim count As Integer
        For count = 0 To Me.Count - 1
            If Me.Item(count).AccessType = _AccessType Then
                Return count
            End If
        Next
        Return -1
    End Function
    '
    ' 機能      : SetPasswordNameの値比較
    '
    ' 返り値    : True    SetPassword値有り
    '             False   SetPassword値ナシ
    '
    ' 機能説明  : SetPasswordNameの値比較
    '
    ' 備考      : 
    '
    Public Function IsSetPassword() As Boolean
        ' Relies on the list holding an entry for each of the AccessType values "ReadWrite" and
        ' "ReadOnly".
        Dim snmp As CSnmpUser
        snmp = GetItemByAccessType("ReadWrite")
        ' Or evaluates both flag checks. If either password flag is set on the ReadWrite entry the
        ' result is True, and the ReadOnly entry is consulted only when neither is set.
        If snmp.IsEnableAuthPassword = True Or snmp.IsEnablePrivacyPassword = True Then
            Return True
        End If
        snmp = GetItemByAccessType("ReadOnly")
        If snmp.IsEnableAuthPassword = True Or snmp.IsEnablePrivacyPassword = True Then
            Return True
        End If
        Return False
    End Function
#End Region
#End Region
End Class
End Namespace
