' A CollectionBase list of feed tray records with typed accessors over the inner List. Copy clones
' each tray in order into a new list, and Equals compares two lists of the same length tray by
' tray.
Imports System.Xml.Serialization

Namespace AdminInfo.PartStatus

    ''' <summary>
    ''' Feed tray status information list 
    ''' </summary>
    <XmlTypeAttribute(Namespace:="DataObjectV23.Device.AdminInfo.PartStatus")>
    Public Class CFeedTrayStatusList
        Inherits CollectionBase

        ''' <summary>
        ''' Construcor
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()

        End Sub

        ''' <summary>
        ''' Setting an item replaces the entry at an index that must already exist; Insert is the
        ''' way to add at a position.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CFeedTrayStatus
            Get
                Return CType(Me.List(index), CFeedTrayStatus)
            End Get
            Set(ByVal Value As CFeedTrayStatus)
                Me.List(index) = Value
            End Set
        End Property

        ''' <summary>
        ''' Add returns the zero-based index given to the new entry, for example 0 for the first
        ''' tray added to an empty list.
        ''' </summary>
        Public Function Add(ByVal value As CFeedTrayStatus) As Integer
            Return Me.List.Add(value)
        End Function

        Public Function IndexOf(ByVal value As CFeedTrayStatus) As Integer
            Return Me.List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CFeedTrayStatus)
            Me.List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CFeedTrayStatus)
            Me.List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CFeedTrayStatus) As Boolean
            Return Me.List.Contains(value)
        End Function

        '
        ' Operator
        '
        Public Function Copy() As CFeedTrayStatusList

            Dim objInfo As New CFeedTrayStatusList
            Dim index As Integer

            index = 0

            While (index <= (Me.Count - 1))
                ' Each tray's Copy also clones its paper size, so the two lists share no tray or
                ' paper-size instances.
                objInfo.Add(CType(Me.Item(index), CFeedTrayStatus).Copy())
                index = index + 1
            End While

            Copy = objInfo


        End Function

        '
        ' Operator
        '
        Public Overloads Function Equals(ByVal objInfo As CFeedTrayStatusList) As Boolean

            Dim objOther As CFeedTrayStatusList
            Dim index As Integer

            objOther = objInfo

            ' A Nothing argument or a different Count returns False at once. With equal counts,
            ' trays are compared by position through CFeedTrayStatus.Equals, and two empty lists
            ' are equal.
            If (objOther Is Nothing) Then
                Equals = False
            ElseIf Not (objOther.Count = Me.Count) Then
                Equals = False
            Else
                index = 0
                While (index <= (Me.Count - 1))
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
