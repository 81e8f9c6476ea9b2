' Typed list of CAccessPermission entries built on CollectionBase, with lookup and replacement by
' function kind, a deep copy and an order-sensitive comparison. CBackupDeviceManagementInfo holds
' one of these as its access permission list.
Option Explicit On 
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device

Namespace Global.DRADEVIO.bt.psa.v4.BackupV515s.MfpData.DeviceManagement
''' <summary>
''' CAccessPermissionのコレクションクラス
''' </summary>
Public Class CAccessPermissionCollection
    Inherits CollectionBase

    Default Public Property Item(ByVal index As Integer) As CAccessPermission
        Get
            Return CType(List.Item(index), CAccessPermission)
        End Get
        Set(ByVal Value As CAccessPermission)
            List.Item(index) = Value
        End Set
    End Property

    ''' <summary>
    ''' Get returns the first entry with the given kind, or Nothing. Set replaces every entry whose
    ''' kind matches Value's with a copy of Value and adds nothing when none matches, so the
    ''' argument itself is never stored.
    ''' </summary>
    Public Property ItemByFunction(ByVal _Function As CEnumDefine.EFunction) As CAccessPermission
        Get
            For i As Integer = 0 To Me.Count - 1
                If Me.Item(i).FunctionKind = _Function Then
                    Return Me.Item(i)
                End If
            Next
            Return Nothing
        End Get
        Set(ByVal Value As CAccessPermission)
            For i As Integer = 0 To Me.Count - 1
                If Me.Item(i).FunctionKind = Value.FunctionKind Then
                    Me.Item(i) = Value.Copy
                End If
            Next
        End Set
    End Property

    Public Function Add(ByVal value As CAccessPermission) As Integer
        Return List.Add(value)
    End Function

    ''' <summary>
    ''' IndexOf, Contains and Remove match by reference, because the typed Equals overload does not
    ''' override Object.Equals; an equal but distinct entry is not found.
    ''' </summary>
    Public Function IndexOf(ByVal value As CAccessPermission) As Integer
        Return List.IndexOf(value)
    End Function

    Public Sub Insert(ByVal index As Integer, ByVal value As CAccessPermission)
        List.Insert(index, value)
    End Sub

    Public Sub Remove(ByVal value As CAccessPermission)
        List.Remove(value)
    End Sub

    Public Function Contains(ByVal value As CAccessPermission) As Boolean
        Return List.Contains(value)
    End Function

    Public Function Copy() As CAccessPermissionCollection
        Dim _Collection As New CAccessPermissionCollection
        For i As Integer = 0 To Me.Count - 1
            _Collection.Add(Me.Item(i).Copy)
        Next
        Return _Collection
    End Function


    ''' <summary>
    ''' Compares entries position by position, so the same permissions in a different order are
    ''' unequal; a Nothing argument gives False.
    ''' </summary>
    Public Overloads Function [Equals](ByVal objInfo As CAccessPermissionCollection) As Boolean

        If objInfo Is Nothing Then
            Return False
        End If

        If Not objInfo.Count.Equals(Me.Count) Then
            Return False
        End If

        For i As Integer = 0 To Me.Count - 1
            If Not (objInfo.Item(i).Equals(Me.Item(i))) Then
                Return False
            End If
        Next

        Return True

    End Function

End Class
End Namespace
