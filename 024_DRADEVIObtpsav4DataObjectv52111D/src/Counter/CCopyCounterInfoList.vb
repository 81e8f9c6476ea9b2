' A typed, ordered collection of copy counter entries built on CollectionBase, with a deep Copy, a
' position-by-position Equals and a lookup of a counter value by type name. GetByType turns an
' enum member into its name and returns the Count of the first entry whose Type matches that name,
' parsed as a 64-bit number, or -1 when no entry matches.
Imports System.Xml.Serialization
Namespace Counter

    <XmlType(Namespace:="DataObjectv52111.Device.AdminInfo.Counter")> _
    Public Class CCopyCounterInfoList
        Inherits CollectionBase

        ''' <summary>
        ''' Indexing goes through CollectionBase.List, so an index outside 0 to Count - 1 raises
        ''' ArgumentOutOfRangeException.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) _
                As Parameter.CCopyCounterInfo
            Get
                Return List(index)
            End Get
            Set(ByVal Value As Parameter.CCopyCounterInfo)
                List(index) = Value
            End Set
        End Property

        Function Add(ByVal value As Parameter.CCopyCounterInfo) As Integer
            Return (List.Add(value))
        End Function

        ''' <summary>
        ''' IndexOf, Contains and Remove go through Object.Equals, which CCopyCounterInfo does not
        ''' override, so they find the same instance, not an equal copy.
        ''' </summary>
        Function IndexOf(ByVal value As Parameter.CCopyCounterInfo) As Integer
            Return (List.IndexOf(value))
        End Function

        Sub Insert(ByVal index As Integer, ByVal value As Parameter.CCopyCounterInfo)
            List.Insert(index, value)
        End Sub

        Sub Remove(ByVal value As Parameter.CCopyCounterInfo)
            List.Remove(value)
        End Sub

        Function Contains(ByVal value As Parameter.CCopyCounterInfo) As Boolean
            Return (List.Contains(value))
        End Function

        ''' <summary>
        ''' The member names are the exact strings GetByType looks for in each entry's Type, so
        ''' renaming a member changes which entries it finds.
        ''' </summary>
        Public Enum ETotalCopyCounterType
            BwTotal
            FullColorTotal
            MonoColorTotal
            BiColorTotal
            BwLarge
            FullColorLarge
            MonoColorLarge
            BiColorLarge
        End Enum

        Public Function Copy() As CCopyCounterInfoList
            Dim wObj As New CCopyCounterInfoList

            Dim i As Integer
            For i = 0 To Count - 1
                ' Each element is copied through its own Copy, so the new list shares no entry
                ' objects with this one.
                wObj.Add(Item(i).Copy)
            Next

            Return wObj
        End Function

        ''' <summary>
        ''' Order matters: two lists holding the same entries in a different order are unequal. Two
        ''' empty lists are equal.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CCopyCounterInfoList) As Boolean

            If objInfo Is Nothing Then
                Return False
            End If

            If Not objInfo.Count = Count Then
                Return False
            End If


            Dim i As Integer
            For i = 0 To Count - 1
                If objInfo.Item(i).Equals(Item(i)) = False Then
                    Return False
                End If
            Next i

            Return True
        End Function

        ''' <summary>
        ''' Example: with the entries (BwTotal, "120") and (FullColorTotal, "45"),
        ''' GetByType(FullColorTotal) returns 45. Only the first match counts, and a Count that is
        ''' empty or not a number makes Convert.ToInt64 throw FormatException.
        ''' </summary>
        Public Function GetByType(ByVal _Type As ETotalCopyCounterType) As Long
            Dim targetType As String = _Type.ToString
            Dim i As Integer
            For i = 0 To Me.Count - 1
                If Me.Item(i).Type.Equals(targetType) Then
                    Return Convert.ToInt64(Me.Item(i).Count)
                End If
            Next
            Return -1
        End Function


    End Class



End Namespace
