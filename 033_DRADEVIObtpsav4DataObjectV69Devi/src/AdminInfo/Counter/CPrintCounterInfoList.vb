' Keeps an ordered, typed list of CPrintCounterInfo entries and returns one counter's value by
' enum member. GetByType takes the full enum, which includes the long-size counters. GetByTypeA4
' takes a six-member subset. Both match the member's name exactly against each entry's Type and
' return the first hit's Count, or -1 if there is none. Copy and Equals walk the list index by
' index.
Imports System.Xml.Serialization

Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminInfo.Counter.Parameter
Namespace AdminInfo.Counter
    ''' <summary>
    ''' <para>Description       : Print counter information</para>
    ''' <para>Created on        : 04/29/2010</para>
    ''' <para>Modification Hist: N/A</para>
    ''' </summary>
    <XmlType(Namespace:="DataObjectV69.Device.AdminInfo.Counter")> _
    Public Class CPrintCounterInfoList
        Inherits System.Collections.CollectionBase
        ''' <summary>
        ''' Only the names are used as keys, so a name must match the entry's Type text exactly,
        ''' including case.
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
        ''' These six members have the same names and values (0 to 5) as the first six of
        ''' ETotalPrintCounterType, so a numeric cast between the two enums keeps the name.
        ''' </summary>
        Public Enum ETotalPrintCounterTypeA4
            BwTotal
            FullColorTotal
            BiColorTotal
            BwLarge
            FullColorLarge
            BiColorLarge
        End Enum

        Public Sub New()

        End Sub

        Default Public Property Item(ByVal index As Integer) As CPrintCounterInfo
            Get
                ' The cast fails at run time if a foreign object was added through the untyped
                ' IList view.
                Return CType(List(index), CPrintCounterInfo)
            End Get
            Set(ByVal value As CPrintCounterInfo)
                List(index) = value
            End Set
        End Property

        Public Function Add(ByVal value As CPrintCounterInfo) As Integer
            ' CollectionBase throws ArgumentNullException for Nothing and otherwise returns the
            ' new entry's index.
            Return (List.Add(value))
        End Function

        Public Function IndexOf(ByVal value As CPrintCounterInfo) As Integer
            Return (List.IndexOf(value))
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CPrintCounterInfo)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CPrintCounterInfo)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CPrintCounterInfo) As Boolean
            Return (List.Contains(value))
        End Function

        ''' <summary>
        ''' Copy this instance
        ''' </summary>
        ''' <returns>CPrintCounterInfoList</returns>
        Public Function Copy() As CPrintCounterInfoList
            Dim retObj As New CPrintCounterInfoList()
            Dim cnt As Integer = 0
            ' When the list is empty, Count - 1 is -1, so the body never runs.
            While (cnt <= Me.Count - 1)
                retObj.Add(Me.Item(cnt).Copy)
                cnt = cnt + 1
            End While
            Return retObj
        End Function

        ''' <summary>
        ''' Equals CPrintCounterInfoList
        ''' </summary>
        ''' <param name="objInfo">Object info</param>
        ''' <returns>True if equals</returns>
        ''' <remarks>N/A</remarks>
        Public Function Equals(ByVal objInfo As CPrintCounterInfoList) As Boolean
            ' A Nothing argument or a different Count returns False at once.
            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Me.Count Then Return False
            Dim cnt As Integer = 0
            While (cnt <= Me.Count - 1)
                ' The comparison is positional and stops at the first entry that differs.
                If Not objInfo(cnt).Equals(Me.Item(cnt)) Then Return False
                cnt = cnt + 1
            End While
            Return True
        End Function

        ''' <summary>
        ''' Gets the by type.
        ''' </summary>
        ''' <param name="_Type">The type.</param>
        ''' <returns>System.Int64.</returns>
        Public Function GetByType(ByVal _Type As ETotalPrintCounterType) As Int64
            ' For example, BwLongSize gives "BwLongSize". Unlike the paper-sheet list, no alias is
            ' accepted.
            Dim strType As String = _Type.ToString
            Dim cnt As Integer = 0
            While (cnt <= Me.Count - 1)
                ' Only the first entry with the matching Type is used, and each entry's Type must
                ' not be Nothing.
                If Me.Item(cnt).Type.Equals(strType) Then
                    Return Me.Item(cnt).Count
                End If
                cnt = cnt + 1
            End While
            ' -1 tells a missing counter apart from a zero count.
            Return -1
        End Function
        ''' <summary>
        ''' Gets the by type.
        ''' </summary>
        ''' <param name="_Type">The type.</param>
        ''' <returns>System.Int64.</returns>
        Public Function GetByTypeA4(ByVal _Type As ETotalPrintCounterTypeA4) As Int64
            ' The matching is the same as in GetByType. The narrower parameter type only limits
            ' which names callers can ask for.
            Dim strType As String = _Type.ToString
            Dim cnt As Integer = 0
            While (cnt <= Me.Count - 1)
                If Me.Item(cnt).Type.Equals(strType) Then
                    Return Me.Item(cnt).Count
                End If
                cnt = cnt + 1
            End While
            Return -1
        End Function

    End Class
End Namespace
