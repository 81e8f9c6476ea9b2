' Keeps output tray records in a CollectionBase list behind typed accessors. Copy rebuilds the
' list with a clone of each tray, and Equals checks the count and then each position with the
' tray's typed Equals.
Imports System.Xml.Serialization

Namespace AdminInfo.PartStatus

    ''' <summary>
    ''' Output Tray List
    ''' </summary>
    <XmlTypeAttribute(Namespace:="DataObjectV23.Device.AdminInfo.PartStatus")>
    Public Class COutputTrayStatusList
        Inherits CollectionBase

        Public Sub New()

        End Sub

        ''' <summary>
        ''' Any index outside 0 to Count - 1 raises the inner list's out-of-range exception, in both
        ''' the getter and the setter.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As COutputTray
            Get
                Return CType(Me.List(index), COutputTray)
            End Get
            Set(ByVal Value As COutputTray)
                Me.List(index) = Value
            End Set
        End Property

        Public Function Add(ByVal value As COutputTray) As Integer
            Return Me.List.Add(value)
        End Function

        ''' <summary>
        ''' IndexOf returns -1 when no entry matches; the match uses Object.Equals(Object), not
        ''' COutputTray's typed Equals.
        ''' </summary>
        Public Function IndexOf(ByVal value As COutputTray) As Integer
            Return Me.List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As COutputTray)
            Me.List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As COutputTray)
            Me.List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As COutputTray) As Boolean
            Return Me.List.Contains(value)
        End Function

        '
        ' Operator
        '
        Public Function Copy() As COutputTrayStatusList

            Dim objInfo As New COutputTrayStatusList
            Dim index As Integer

            index = 0

            ' With two trays the loop copies indexes 0 and 1 in that order, so the copy keeps the
            ' source order.
            While (index <= (Me.Count - 1))
                objInfo.Add(CType(Me.Item(index), COutputTray).Copy())
                index = index + 1
            End While

            Copy = objInfo


        End Function

        '
        ' Operator
        '
        Public Overloads Function Equals(ByVal objInfo As COutputTrayStatusList) As Boolean

            Dim objOther As COutputTrayStatusList
            Dim index As Integer

            objOther = objInfo

            ' Nothing or a count mismatch gives False before any tray is compared.
            If (objOther Is Nothing) Then
                Equals = False
            ElseIf Not (objOther.Count = Me.Count) Then
                Equals = False
            Else
                index = 0
                While (index <= (Me.Count - 1))
                    ' COutputTray.Equals runs on objOther's tray with Me's tray as its argument,
                    ' so a Nothing entry on either side stops the call with an exception.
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
