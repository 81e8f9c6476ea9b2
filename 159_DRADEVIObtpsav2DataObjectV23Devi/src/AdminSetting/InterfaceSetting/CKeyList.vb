' Strongly typed list of CKey built on CollectionBase; XmlSerializer uses the typed indexer and
' Add method for the elements. Copy returns a new list of key copies. Equals compares the counts
' and then each key by position with CKey's value comparison.
Namespace AdminSetting.InterfaceSetting
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV23.Device.AdminSetting.InterfaceSetting")> _
    Public Class CKeyList
        Inherits System.Collections.CollectionBase

#Region "Constructor"
        Public Sub New()
            MyBase.New()
        End Sub
#End Region

#Region "Method"

        Public Default Property Item(ByVal index As Integer) As CKey
            Get
                ' An index outside 0 to Count - 1 raises ArgumentOutOfRangeException. The stored
                ' Object is converted back to CKey.
                Return List(index)
            End Get
            Set(ByVal Value As CKey)
                List(index) = Value
            End Set
        End Property

        Public Function Add(ByVal value As CKey) As Integer
            Return List.Add(value)
        End Function

        ''' <summary>
        ''' Lookup uses Object.Equals, which CKey does not override, so only the same instance
        ''' matches; an equal copy returns -1.
        ''' </summary>
        Public Function IndexOf(ByVal value As CKey) As Integer
            Return List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CKey)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CKey)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CKey) As Boolean
            Return List.Contains(value)
        End Function
#End Region

#Region "Copy"
        Public Function Copy() As CKeyList
            Dim ret As New CKeyList

            For i As Integer = 0 To Count - 1
                ret.Add(Me.Item(i).Copy())
            Next

            Return ret
        End Function
#End Region

#Region "Equals"
        ''' <summary>
        ''' Keys are compared by position, so the same keys in a different order make the lists
        ''' unequal. Counts of 1 and 2 return False before any key is compared.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CKeyList) As Boolean
            If (objInfo Is Nothing) Then
                Return False
            End If

            If (objInfo.Count <> Me.Count) Then
                Return False
            End If

            For i As Integer = 0 To Me.Count - 1
                With objInfo
                    ' The other list's key at each index must not be Nothing.
                    If Not .Item(i).Equals(Me.Item(i)) Then
                        Return False
                    End If
                End With
            Next

            Return True
        End Function
#End Region

    End Class
End Namespace
