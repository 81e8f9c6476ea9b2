' Keeps an ordered, typed list of CLoadConfig entries on top of CollectionBase, with lookup by
' function kind and checks over the whole list. Copy and Equals walk the list by index, so order
' matters: two collections holding equal entries in a different order compare unequal.
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device

Namespace Global.DRADEVIO.bt.psa.v3.BackupV32.MfpData.DeviceManagement
    Public Class CLoadConfigCollection
        Inherits CollectionBase
    #Region "基本機能"
        Default Property Item(ByVal index As Integer) As CLoadConfig
            Get
                Return DirectCast(List(index), CLoadConfig)
            End Get
            Set(ByVal value As CLoadConfig)
                List(index) = value
            End Set
        End Property

        Public Function Add(ByVal value As CLoadConfig) As Integer
            Return List.Add(value)
        End Function

        ''' <summary>
        ''' IndexOf, Remove and Contains go through the underlying list, which matches entries with
        ''' Equals(Object); since CLoadConfig only overloads Equals, these find the same instance,
        ''' not an equal copy.
        ''' </summary>
        Public Function IndexOf(ByVal value As CLoadConfig) As Integer
            Return List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CLoadConfig)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CLoadConfig)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CLoadConfig) As Boolean
            Return List.Contains(value)
        End Function
        ''' <summary>
        ''' Each entry is duplicated through CLoadConfig.Copy, so the new collection holds its own
        ''' entry objects.
        ''' </summary>
        Public Function Copy() As CLoadConfigCollection
            Dim target As New CLoadConfigCollection
            For i As Integer = 0 To Me.Count - 1
                target.Add(Me(i).Copy)
            Next
            Return target
        End Function
        ''' <summary>
        ''' Returns False for Nothing or for a different count; otherwise it compares the entries
        ''' pairwise at the same index using the CLoadConfig overload.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CLoadConfigCollection) As Boolean
            If objInfo Is Nothing Then
                Return False
            Else
                If (objInfo.Count <> Me.Count) Then
                    Return False
                Else
                    For i As Integer = 0 To Me.Count - 1
                        If (objInfo.Item(i).Equals(Me.Item(i)) = False) Then
                            Return False
                        End If
                    Next
                    Return True
                End If
            End If
        End Function

    #End Region

        ''' <summary>
        ''' Scans the list from the start and returns the first entry with the given function kind,
        ''' or Nothing when none matches; if a kind was added twice, the later entries are never
        ''' returned.
        ''' </summary>
        Public ReadOnly Property ItemByFunction(ByVal func As CEnumDefine.EFunction) As CLoadConfig
            Get
                Dim result As CLoadConfig = Nothing
                For i As Integer = 0 To Me.Count - 1
                    If (Me(i).FunctionKind = func) Then
                        result = Me(i)
                        Exit For
                    End If
                Next
                Return result
            End Get
        End Property

        ''' <summary>
        ''' 各機能へのアクセスを行ったかをチェックする関数
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsNoAccess() As Boolean
            ' An empty collection yields True, and a single accessed entry is enough to make the
            ' result False.
            For i As Integer = 0 To Me.Count - 1
                If (Me(i).IsNoAccess() = False) Then
                    Return False
                End If
            Next
            Return True
        End Function

    End Class
End Namespace
