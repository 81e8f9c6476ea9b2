' A CollectionBase list restricted by its typed members to mode-counter entries. Copy clones every
' entry through the entry's own Copy, and Equals compares two lists position by position using
' each entry's typed Equals.
Imports System.Xml.Serialization

Namespace AdminInfo.Counter.Parameter

    ''' <summary>
    ''' Mode Pages Counter Information List class
    ''' </summary>
    <XmlTypeAttribute(Namespace:="DataObjectV23.Device.AdminInfo.Counter.Parameter")>
    Public Class CModeCounterInfoList
        Inherits CollectionBase

        ''' <summary>
        ''' Construcor
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()

        End Sub

        ''' <summary>
        ''' The getter casts whatever the inner list holds at index; an index outside 0 to Count - 1
        ''' raises the list's out-of-range exception.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CModeCounterInfo
            Get
                Return CType(Me.List(index), CModeCounterInfo)
            End Get
            Set(ByVal Value As CModeCounterInfo)
                Me.List(index) = Value
            End Set
        End Property

        Public Function Add(ByVal value As CModeCounterInfo) As Integer
            Return Me.List.Add(value)
        End Function

        ''' <summary>
        ''' IndexOf, Remove and Contains rely on the inner list's Object.Equals(Object) comparison,
        ''' not on CModeCounterInfo's typed Equals overload, so a different instance with equal Type
        ''' and Count may not be found.
        ''' </summary>
        Public Function IndexOf(ByVal value As CModeCounterInfo) As Integer
            Return Me.List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CModeCounterInfo)
            Me.List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CModeCounterInfo)
            Me.List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CModeCounterInfo) As Boolean
            Return Me.List.Contains(value)
        End Function

        '
        ' Operator
        '
        Public Function Copy() As CModeCounterInfoList

            Dim objInfo As New CModeCounterInfoList
            Dim index As Integer

            index = 0

            ' With Count 3 the loop visits indexes 0, 1 and 2; with Count 0 the condition 0 <= -1
            ' is false at once, and an empty list is returned.
            While (index <= (Me.Count - 1))
                objInfo.Add(CType(Me.Item(index), CModeCounterInfo).Copy())
                index = index + 1
            End While

            Copy = objInfo


        End Function

        '
        ' Operator
        '
        Public Overloads Function Equals(ByVal objInfo As CModeCounterInfoList) As Boolean

            Dim objOther As CModeCounterInfoList
            Dim index As Integer

            objOther = objInfo

            If (objOther Is Nothing) Then
                Equals = False
            ElseIf Not (objOther.Count = Me.Count) Then
                Equals = False
            Else
                index = 0
                While (index <= (Me.Count - 1))
                    ' The call resolves to CModeCounterInfo.Equals(CModeCounterInfo), so entries
                    ' match on Type and Count text; the first mismatch returns False without
                    ' checking the rest.
                    If Not (objOther.Item(index).Equals(Me.Item(index))) Then
                        Equals = False
                        Exit Function
                    End If
                    index = index + 1
                End While
                Equals = True
            End If

        End Function




    End Class

End Namespace
