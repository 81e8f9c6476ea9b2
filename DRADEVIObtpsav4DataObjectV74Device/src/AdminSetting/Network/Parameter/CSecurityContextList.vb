Namespace AdminSetting.Network.Parameter

    ''' <summary>
    ''' Ordered list of CSecurityContext. No XmlType is given, so XmlSerializer uses the class name.
    ''' </summary>
    Public Class CSecurityContextList
        Inherits System.Collections.CollectionBase

#Region " Collection "
        Default Public Property Item(ByVal index As Integer) As CSecurityContext
            Get
                Return DirectCast(Me.List.Item(index), CSecurityContext)
            End Get
            Set(ByVal Value As CSecurityContext)
                Me.List.Item(index) = Value
            End Set
        End Property

        Public Function Add(ByVal value As CSecurityContext) As Integer
            Return (Me.List.Add(value))
        End Function

        Public Function IndexOf(ByVal value As CSecurityContext) As Integer
            Return (Me.List.IndexOf(value))
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CSecurityContext)
            Me.List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CSecurityContext)
            Me.List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CSecurityContext) As Boolean
            Return (Me.List.Contains(value))
        End Function
#End Region

#Region " Method "
        ''' <summary>
        ''' Deep copy through CSecurityContext.Copy. A Nothing element would throw.
        ''' </summary>
        Public Function Copy() As CSecurityContextList

            Dim objInfo As New CSecurityContextList()
            For i As Integer = 0 To Me.Count - 1
                objInfo.Add(Me.Item(i).Copy())
            Next
            Return objInfo
        End Function

        ''' <summary>
        ''' Position-wise comparison: the same contexts in another order compare unequal. Nothing
        ''' gives False.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CSecurityContextList) As Boolean

            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Me.Count Then Return False

            For i As Integer = 0 To Me.Count - 1
                If Not objInfo.Item(i).Equals(Me.Item(i)) Then
                    Return False
                End If
            Next

            Return True
        End Function
#End Region

    End Class

End Namespace
