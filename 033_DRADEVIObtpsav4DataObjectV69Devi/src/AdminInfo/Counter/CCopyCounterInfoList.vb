' Keeps an ordered, typed list of CCopyCounterInfo entries and lets callers look up one counter by
' an enum member. GetByType turns the member into its name and returns the Count of the first
' entry whose Type string matches that name exactly, or -1 if none does. Copy and Equals follow
' the same index-by-index pattern as the other typed lists.
Imports System.Xml.Serialization

Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminInfo.Counter.Parameter
Namespace AdminInfo.Counter
    ''' <summary>
    ''' <para>Description       : Copy counter information</para>
    ''' <para>Created on        : 04/29/2010</para>
    ''' <para>Modification Hist: N/A</para>
    ''' </summary>
    <XmlType(Namespace:="DataObjectV69.Device.AdminInfo.Counter")> _
    Public Class CCopyCounterInfoList
        Inherits System.Collections.CollectionBase
        ''' <summary>
        ''' Only the member names matter, because GetByType matches on ToString and never on the
        ''' numeric values. Renaming a member changes which entry it finds.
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

        Public Sub New()

        End Sub

        Default Public Property Item(ByVal index As Integer) As CCopyCounterInfo
            Get
                ' The cast fails at run time if a foreign object was stored through the untyped
                ' IList view.
                Return CType(List(index), CCopyCounterInfo)
            End Get
            Set(ByVal value As CCopyCounterInfo)
                List(index) = value
            End Set
        End Property

        Public Function Add(ByVal value As CCopyCounterInfo) As Integer
            ' CollectionBase throws ArgumentNullException for Nothing and returns the new
            ' zero-based index.
            Return (List.Add(value))
        End Function

        Public Function IndexOf(ByVal value As CCopyCounterInfo) As Integer
            Return (List.IndexOf(value))
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CCopyCounterInfo)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CCopyCounterInfo)
            ' Throws ArgumentException if the value is absent.
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CCopyCounterInfo) As Boolean
            Return (List.Contains(value))
        End Function

        ''' <summary>
        ''' Copy this instance
        ''' </summary>
        ''' <returns>CCopyCounterInfoList</returns>
        Public Function Copy() As CCopyCounterInfoList
            Dim retObj As New CCopyCounterInfoList()
            Dim cnt As Integer = 0
            ' An empty list skips the loop and returns an empty copy.
            While (cnt <= Me.Count - 1)
                retObj.Add(Me.Item(cnt).Copy)
                cnt = cnt + 1
            End While
            Return retObj
        End Function

        ''' <summary>
        ''' Equals CCopyCounterInfoList
        ''' </summary>
        ''' <param name="objInfo">Object info</param>
        ''' <returns>True if equals</returns>
        ''' <remarks>N/A</remarks>
        Public Function Equals(ByVal objInfo As CCopyCounterInfoList) As Boolean
            ' Nothing or a different Count returns False before any entry is compared.
            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Me.Count Then Return False
            Dim cnt As Integer = 0
            While (cnt <= Me.Count - 1)
                ' Order matters, so the same counters in a swapped order are not equal.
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
        Public Function GetByType(ByVal _Type As ETotalCopyCounterType) As Int64
            ' For example, BwLarge gives "BwLarge", and an entry whose Type is "bwlarge" would not
            ' match.
            Dim strType As String = _Type.ToString
            Dim cnt As Integer = 0
            While (cnt <= Me.Count - 1)
                ' The first match wins, and any later entry with the same Type is never reached.
                ' Each entry's Type must not be Nothing.
                If Me.Item(cnt).Type.Equals(strType) Then
                    Return Me.Item(cnt).Count
                End If
                cnt = cnt + 1
            End While
            ' -1 lets callers tell a missing counter apart from a counter whose value is 0.
            Return -1
        End Function

    End Class
End Namespace
