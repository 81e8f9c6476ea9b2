' Strongly typed list of strings built on CollectionBase. XmlSerializer uses the typed indexer and
' Add method to write and read the entries. Copy and Equals work on the strings directly, because
' there is no nested object to copy, and matching is by value throughout.
Namespace AdminSetting.DetailInfo.Parameter
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV23.Device.AdminSetting.DetailInfo.Parameter")> _
    Public Class CReportPrintCollection
        Inherits System.Collections.CollectionBase

#Region "Constructor"
        Public Sub New()
            MyBase.New()
        End Sub
#End Region

#Region "Method"

        ''' <summary>
        ''' The getter converts the stored Object to String. An index outside 0 to Count - 1 raises
        ''' ArgumentOutOfRangeException.
        ''' </summary>
        Public Default Property Item(ByVal index As Integer) As String
            Get
                Return List(index)
            End Get
            Set(ByVal Value As String)
                List(index) = Value
            End Set
        End Property

        Public Function Add(ByVal value As String) As Integer
            Return List.Add(value)
        End Function

        ''' <summary>
        ''' Unlike the collections of objects, lookups here match by value, because String overrides
        ''' Equals. IndexOf returns the first equal string, or -1 if none matches.
        ''' </summary>
        Public Function IndexOf(ByVal value As String) As Integer
            Return List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As String)
            List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' Removes only the first matching string; any duplicates remain in the list.
        ''' </summary>
        Public Sub Remove(ByVal value As String)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As String) As Boolean
            Return List.Contains(value)
        End Function
#End Region

#Region "Copy"
        Public Function Copy() As CReportPrintCollection
            Dim ret As New CReportPrintCollection

            For i As Integer = 0 To Count - 1
                ' Strings are immutable, so adding the same references gives a list that changes
                ' independently of this one.
                ret.Add(Me.Item(i))
            Next

            Return ret
        End Function
#End Region

#Region "Equals"
        ''' <summary>
        ''' Returns False for Nothing or a count mismatch. After that, each position is compared
        ''' ordinally and case-sensitively, so ["a", "b"] differs from ["b", "a"] and from ["A",
        ''' "b"].
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CReportPrintCollection) As Boolean
            If (objInfo Is Nothing) Then
                Return False
            End If

            If (objInfo.Count <> Me.Count) Then
                Return False
            End If

            For i As Integer = 0 To Me.Count - 1
                With objInfo
                    ' The other collection's string at each index must not be Nothing; a Nothing
                    ' in this collection compares as unequal.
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
