' Keeps print counter entries in a CollectionBase-backed list with typed accessors and a lookup by
' counter kind. ETotalPrintCounterType lists total, large and long-size counts for each colour
' mode. GetByType finds an entry whose Type text equals the chosen member name. Copy builds a new
' list from the entries' Copy results, and Equals requires the same count with pairwise equal
' entries at each index.
Option Explicit On
Option Strict On

Imports System
Imports System.Collections.Generic

Namespace AdminInfo.Counter
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV65.Device.AdminInfo.Counter")> _
    Public Class CPrintCounterInfoList
        Inherits System.Collections.CollectionBase
        ''' <summary>
        ''' The member names double as the Type strings that GetByType searches for, so these names
        ''' are the only counters it can find.
        ''' </summary>
        Public Enum ETotalPrintCounterType
            BwTotal
            FullColorTotal
            BiColorTotal
            BwLarge
            FullColorLarge
            BiColorLarge
            BwLongSize
            FullColorLongSize
            BiColorLongSize
        End Enum

        ''' <summary>
        ''' Assigning through the setter replaces the slot in place, and the base list rejects
        ''' Nothing with ArgumentNullException.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As Parameter.CPrintCounterInfo
            Get
                Return DirectCast(List(index), Parameter.CPrintCounterInfo)
            End Get
            Set(ByVal value As Parameter.CPrintCounterInfo)
                List(index) = value
            End Set
        End Property

        Public Function Add(ByVal value As Parameter.CPrintCounterInfo) As Integer
            Return List.Add(value)
        End Function

        Public Function IndexOf(ByVal value As Parameter.CPrintCounterInfo) As Integer
            Return List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As Parameter.CPrintCounterInfo)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As Parameter.CPrintCounterInfo)
            List.Remove(value)
        End Sub


        Public Function Contains(ByVal value As Parameter.CPrintCounterInfo) As Boolean
            Return List.Contains(value)
        End Function

        Public Function Copy() As CPrintCounterInfoList
            Dim objInfo As New CPrintCounterInfoList()
            Dim intLoopCount As Integer

            For intLoopCount = 0 To Me.Count - 1
                objInfo.Add(Me.Item(intLoopCount).Copy())
            Next

            Return objInfo
        End Function

        Public Overloads Function Equals(ByVal objInfo As CPrintCounterInfoList) As Boolean
            Dim intLoopCount As Integer

            If objInfo Is Nothing Then
                Return False
            End If
            If objInfo.Count <> Me.Count Then
                Return False
            End If

            For intLoopCount = 0 To Me.Count - 1
                If objInfo.Item(intLoopCount).Equals(Me.Item(intLoopCount)) = False Then
                    Return False
                End If
            Next

            Return True
        End Function

        ''' <summary>
        ''' For example, BwLongSize becomes "BwLongSize", and the Count of the first entry with that
        ''' Type is returned as a Long through Convert.ToInt64, which throws if the value cannot be
        ''' converted. When no entry has that Type, the result is -1.
        ''' </summary>
        Public Function GetByType(ByVal _Type As ETotalPrintCounterType) As Long
            Dim strType As String = _Type.ToString()
            Dim iLoopCount As Integer
            For iLoopCount = 0 To Me.Count - 1
                If Me.Item(iLoopCount).Type.Equals(strType) Then
                    Return Convert.ToInt64(Me.Item(iLoopCount).Count)
                End If
            Next
            Return -1
        End Function
    End Class
End Namespace
