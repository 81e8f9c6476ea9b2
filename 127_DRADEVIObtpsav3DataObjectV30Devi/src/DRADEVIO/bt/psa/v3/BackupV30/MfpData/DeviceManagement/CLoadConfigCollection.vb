' Typed CollectionBase list of CLoadConfig objects, one per function kind as looked up by
' ItemByFunction. Copy builds a new list from each config's Copy. Equals compares two lists
' position by position. IsNoAccess reports whether no function has been accessed yet.
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device
Namespace Global.DRADEVIO.bt.psa.v3.BackupV30.MfpData.DeviceManagement
    Public Class CLoadConfigCollection
        Inherits CollectionBase



        Public ReadOnly Property ItemByFunction( _
        ByVal func As CEnumDefine.EFunction) As CLoadConfig
            Get
                Dim answer As CLoadConfig = Nothing
                ' Returns the stored object of the first config with the given kind, not a copy,
                ' so changes made through it alter the collection. Returns Nothing when no kind
                ' matches. Add does not reject duplicate kinds, and a later duplicate is never
                ' returned here.
                For i As Integer = 0 To Me.Count - 1
                    If Me.Item(i).FunctionKind = func Then
                        answer = Me.Item(i)
                        Exit For
                    End If
                Next
                Return answer
            End Get
        End Property


        Public Sub New()
        End Sub

        Default Public Property Item( _
        ByVal index As Integer) As CLoadConfig
            Get
                Return CType(List.Item(index), CLoadConfig)
            End Get
            Set(ByVal Value As CLoadConfig)
                List.Item(index) = Value
            End Set
        End Property
        Public Function Add( _
        ByVal value As CLoadConfig) As Integer
            Return List.Add(value)
        End Function
        Public Function IndexOf( _
        ByVal value As CLoadConfig) As Integer
            Return List.IndexOf(value)
        End Function
        Public Sub Insert( _
        ByVal index As Integer, _
        ByVal value As CLoadConfig)
            List.Insert(index, value)
        End Sub

        Public Sub Remove( _
        ByVal value As CLoadConfig)
            List.Remove(value)
        End Sub
        Public Function Contains( _
        ByVal value As CLoadConfig) As Boolean
            Return List.Contains(value)
        End Function

        Public Function Copy() As CLoadConfigCollection
            Dim tmpCollection As New CLoadConfigCollection
            For i As Integer = 0 To Me.Count - 1
                ' Add keeps list order, so the copy lines up index for index with this list, and
                ' Equals between the two returns True.
                tmpCollection.Add(Me.Item(i).Copy)
            Next
            Return tmpCollection
        End Function

        Public Overloads Function Equals(ByVal objInfo As CLoadConfigCollection) As Boolean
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
            Next

            Return True
        End Function

        ''' <summary>
        ''' アクセス権限を一つも持たない場合true
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsNoAccess() As Boolean
            ' Returns False as soon as one config has a LastAccessDate other than the sentinel. An
            ' empty collection yields True.
            For i As Integer = 0 To Me.Count - 1
                If Me.Item(i).IsNoAccess = False Then
                    Return False
                End If
            Next
            Return True
        End Function
    End Class

End Namespace
