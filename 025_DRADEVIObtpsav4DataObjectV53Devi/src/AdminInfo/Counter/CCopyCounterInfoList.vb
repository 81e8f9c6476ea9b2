' Typed CollectionBase list of copy counter entries, with Copy and Equals that work entry by
' entry, plus a lookup of a total counter by its type name. Entries carry their type as text.
' GetByType turns an ETotalCopyCounterType member into its name and scans for the first entry
' whose Type matches.
Option Explicit On

Imports System.Xml.Serialization
Imports System.Collections
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminInfo.Counter.Parameter
Namespace AdminInfo.Counter
    <XmlType(Namespace:="DataObjectV53.Device.AdminInfo.Counter")> _
    Public Class CCopyCounterInfoList

        Inherits CollectionBase

        ' Customize Overload ------------------------------------------------
        Default Public Property Item(ByVal index As Int32) As CCopyCounterInfo
            Get
                Return CType(List.Item(index), CCopyCounterInfo)
            End Get
            Set(ByVal Value As CCopyCounterInfo)
                List.Item(index) = Value
            End Set
        End Property
        Public Function Add(ByVal value As CCopyCounterInfo) As Integer
            Return (List.Add(value))
        End Function
        Public Function IndexOf(ByVal value As CCopyCounterInfo) As Integer
            Return (List.IndexOf(value))
        End Function
        Public Sub Insert(ByVal index As Integer, ByVal value As CCopyCounterInfo)
            List.Insert(index, value)
        End Sub
        Public Sub Remove(ByVal value As CCopyCounterInfo)
            List.Remove(value)
        End Sub
        Public Function Contains(ByVal value As CCopyCounterInfo) As Boolean
            Return (List.Contains(value))
        End Function
        ' Customize Overload ------------------------------------------------

        Public Enum ETotalCopyCounterType
            ''' <summary>
            ''' GetByType searches by ToString, so only the member names matter to it. Renaming a
            ''' member changes the string it looks for, while the numeric values play no part there.
            ''' </summary>
            BwTotal = 0
            FullColorTotal = 1
            MonoColorTotal = 2
            BiColorTotal = 3

            BwLarge = 4
            FullColorLarge = 5
            MonoColorLarge = 6
            BiColorLarge = 7
        End Enum

        Public Function Copy() As CCopyCounterInfoList

            Dim info As New CCopyCounterInfoList

            Dim cnt As Integer
            For cnt = 0 To Me.Count - 1
                info.Add(Me.Item(cnt).Copy)
            Next cnt

            Return info

        End Function

        ''' <summary>
        ''' Compares entries in order. A Nothing argument or a different Count returns False before
        ''' any entry is compared, and two empty lists are equal.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CCopyCounterInfoList) As Boolean

            If objInfo Is Nothing Then
                Return False
            ElseIf objInfo.Count <> Me.Count Then
                Return False
            Else
                Dim cnt As Integer
                For cnt = 0 To Me.Count - 1
                    If objInfo.Item(cnt).Equals(Me.Item(cnt)) = False Then
                        Return False
                    End If
                Next cnt
            End If

            Return True

        End Function

        ''' <summary>
        ''' Linear scan that returns the first matching entry's Count converted to Int64, or -1 when
        ''' no entry's Type equals the enum name. For example, FullColorLarge becomes
        ''' "FullColorLarge", and only an entry with that exact, case-sensitive Type supplies the
        ''' result; later duplicates are ignored.
        ''' </summary>
        Public Function GetByType(ByVal _Type As ETotalCopyCounterType) As Int64

            Dim _typ As String = _Type.ToString

            Dim cnt As Int32
            For cnt = 0 To Me.Count - 1
                If (Me.Item(cnt).Type.Equals(_typ) = True) Then
                    Return Convert.ToInt64(Me.Item(cnt).Count)
                End If
            Next

            Return -CType(1, Int64)
        End Function
    End Class


End Namespace
