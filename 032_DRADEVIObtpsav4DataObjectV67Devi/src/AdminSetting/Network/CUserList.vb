' Keeps an ordered, typed list of CSnmpUser entries on top of CollectionBase, serialized as
' UserList. The typed members pass straight through to the base list. Copy and Equals work entry
' by entry in index order, and the lookup helpers find the first entry with a given AccessType.
' IsSetPassword builds on that lookup to ask the ReadWrite and ReadOnly entries about their
' passwords.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network
    <XmlType(TypeName:="UserList")> _
    Public Class CUserList
        Inherits CollectionBase

        Default Public Property Item(ByVal index As Integer) As CSnmpUser
            Get
                ' The cast expects each stored item to be a CSnmpUser. An index outside 0 to
                ' Count-1 makes the base list throw ArgumentOutOfRangeException.
                Return CType(List(index), CSnmpUser)
            End Get
            Set(ByVal Value As CSnmpUser)
                List(index) = Value
            End Set
        End Property

        Public Function Add(ByVal value As CSnmpUser) As Integer
            ' Returns the index at which the entry was placed, which equals the Count before the
            ' call.
            Return (List.Add(value))
        End Function

        Public Function IndexOf(ByVal value As CSnmpUser) As Integer
            Return (List.IndexOf(value))
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CSnmpUser)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CSnmpUser)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CSnmpUser) As Boolean
            Return (List.Contains(value))
        End Function

        Public Function Copy() As CUserList
            Dim objCopy As New CUserList
            For i As Integer = 0 To Me.Count - 1
                ' Each entry is copied through CSnmpUser.Copy in index order, so the copy keeps
                ' the original order.
                objCopy.Add(Me.Item(i).Copy)
            Next

            Return objCopy
        End Function

        Public Overloads Function Equals(ByVal objInfo As CUserList) As Boolean
            If objInfo Is Nothing Then Return False
            ' Lists of different length are unequal. After that, entries are compared in pairs by
            ' index, so the same users in a different order give False.
            If objInfo.Count <> Me.Count Then Return False

            For i As Integer = 0 To Me.Count - 1
                If Not objInfo.Item(i).Equals(Me.Item(i)) Then Return False
            Next
            Return True
        End Function

        'access type の項目を取得
        Public Function GetItemByAccessType(ByVal _AccessType As String) As CSnmpUser
            For i As Integer = 0 To Me.Count - 1
                ' Returns the first match only, so a later entry with the same AccessType is never
                ' reached.
                If Me.Item(i).AccessType = _AccessType Then
                    Return Me.Item(i)
                End If
            Next

            Return Nothing
        End Function

        'access type Indexを取得
        Public Function GetIndexByAccessTypeIndex(ByVal _AccessType As String) As Integer
            For i As Integer = 0 To Me.Count - 1
                If Me.Item(i).AccessType = _AccessType Then
                    Return i
                End If
            Next

            ' -1 signals that no entry has this AccessType, matching the Nothing returned by
            ' GetItemByAccessType.
            Return -1
        End Function

        Public Function IsSetPassword() As Boolean
            Dim objSnmp As CSnmpUser
            objSnmp = Me.GetItemByAccessType("ReadWrite")
            ' Or evaluates both checks, and the result is True as soon as the ReadWrite entry has
            ' either password enabled. The list is expected to hold both a ReadWrite and a
            ' ReadOnly entry, because each lookup result is used without a Nothing check.
            If objSnmp.IsEnableAuthPassword Or objSnmp.IsEnablePrivacyPassword Then
                Return True
            End If

            objSnmp = Me.GetItemByAccessType("ReadOnly")
            If objSnmp.IsEnableAuthPassword Or objSnmp.IsEnablePrivacyPassword Then
                Return True
            End If

            Return False
        End Function
    End Class
End Namespace
