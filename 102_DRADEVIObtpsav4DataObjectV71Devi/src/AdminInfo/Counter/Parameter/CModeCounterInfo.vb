' Defines a single mode counter entry as a Type/Count string pair, plus a typed CollectionBase
' list of such entries. The list's Copy passes each element through the element's Copy. Its Equals
' compares lengths and then each index with the element's typed Equals, so equality comes down to
' ordinal string comparison of Type and Count. Unlike CTotalCounterInfoList, this list offers no
' lookup by type.
Option Strict On

Imports Task.Serialization.Serializer

Namespace AdminInfo.Counter.Parameter

#Region "CCounterInfo"

    ''' <summary>
    ''' CounterInfo defined on DeviceInfo
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV71.Device.AdminInfo.Counter.Parameter")> Public Class CModeCounterInfo

        ''' <summary>
        ''' Starts as an empty string so Equals can call String.Equals on it without a Nothing
        ''' check.
        ''' </summary>
        Private myType As String = ""
        ''' <summary>
        ''' Gets or sets the Type.
        ''' </summary>
        ''' <value>The Type.</value>
        ''' <returns>The Type.</returns>
        Public Property _
            Type() As String
            Get
                Return (Me.myType)
            End Get
            Set(ByVal value As String)
                Me.myType = value
            End Set
        End Property

        ''' <summary>
        ''' The count is text, and Equals compares its characters, so "10" and "010" differ.
        ''' </summary>
        Private myCount As String = ""
        ''' <summary>
        ''' Gets or sets the Count.
        ''' </summary>
        ''' <value>The Count.</value>
        ''' <returns>The Count.</returns>
        Public Property _
            Count() As String
            Get
                Return (Me.myCount)
            End Get
            Set(ByVal value As String)
                Me.myCount = value
            End Set
        End Property


        ''' <summary>
        ''' Constructor of CModeCounterInfo
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' Create same instance
        ''' </summary>
        Public Function Copy() As CModeCounterInfo
            ' Strings are immutable, so copying the two references yields an independent instance.
            Dim objInfo As New CModeCounterInfo

            objInfo.Type = Me.Type
            objInfo.Count = Me.Count

            Return objInfo
        End Function

        ''' <summary>
        ''' Compares Type and then Count, ordinally and case-sensitively, stopping at the first
        ''' difference. The argument must not be Nothing because its members are read directly.
        ''' </summary>
        Public Overloads Function [Equals](ByVal objInfo As CModeCounterInfo) As Boolean
            Dim compareInfo As CModeCounterInfo = objInfo

            If Me.Type.Equals(compareInfo.Type) = False Then
                Return False
            End If
            If Me.Count.Equals(compareInfo.Count) = False Then
                Return False
            End If

            compareInfo = Nothing
            Return True
        End Function

    End Class

#End Region

#Region "CCounterInfoList"

    ''' <summary>
    ''' list of CounterInfo
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV71.Device.AdminInfo.Counter.Parameter")> Public Class CModeCounterInfoList
        Inherits CollectionBase
        ''' <summary>
        ''' Casts the inner list's element. An index outside 0..Count-1 raises
        ''' ArgumentOutOfRangeException.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CModeCounterInfo
            Get
                Return CType(List(index), CModeCounterInfo)
            End Get
            Set(ByVal Value As CModeCounterInfo)
                List(index) = Value
            End Set
        End Property

        ''' <summary>
        ''' Appends the item and returns its zero-based index. The same instance may be added more
        ''' than once.
        ''' </summary>
        Public Function Add(ByVal value As CModeCounterInfo) As Integer
            Return (List.Add(value))
        End Function

        ''' <summary>
        ''' Relies on Object.Equals, which CModeCounterInfo does not override, so only the identical
        ''' instance is found, never an equal copy.
        ''' </summary>
        Public Function IndexOf(ByVal value As CModeCounterInfo) As Integer
            Return (List.IndexOf(value))
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CModeCounterInfo)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CModeCounterInfo)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CModeCounterInfo) As Boolean
            Return (List.Contains(value))
        End Function

        ''' <summary>
        ''' Builds a new list in the same order with every element passed through Copy, so no
        ''' element instance is shared.
        ''' </summary>
        Public Function Copy() As CModeCounterInfoList
            Dim objList As New CModeCounterInfoList
            For iLoop As Integer = 0 To Me.Count - 1
                objList.Add(Me.Item(iLoop).Copy)
            Next
            Return objList
        End Function

        ''' <summary>
        ''' The comparison is order-sensitive: [A, B] and [B, A] compare unequal even though they
        ''' hold the same entries. A Nothing argument gives False.
        ''' </summary>
        Public Overloads Function [Equals](ByVal objInfo As CModeCounterInfoList) As Boolean
            If objInfo Is Nothing Then
                Return False
            End If
            If objInfo.Count <> Me.Count Then
                Return False
            End If
            For iLoop As Integer = 0 To Me.Count - 1
                If objInfo.Item(iLoop).Equals(Me.Item(iLoop)) = False Then
                    Return False
                End If
            Next
            Return True
        End Function

    End Class

#End Region

End Namespace
