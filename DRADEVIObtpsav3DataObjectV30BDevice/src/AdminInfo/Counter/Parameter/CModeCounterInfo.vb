' Holds two counter records, each a Type and a Count kept as strings, and a typed list of the mode
' records, all shaped for XmlSerializer under one XML namespace. Each record and the list offer
' Copy, which builds a new object field by field, and a typed Equals, which compares values rather
' than references. The list's Copy and Equals walk entries by index and call each entry's own Copy
' and Equals, so entry order is part of list equality. Every field starts as an empty string,
' which lets Equals call String.Equals on it without a Nothing check.
Imports System.Xml.Serialization

Namespace AdminInfo.Counter.Parameter


    ''' <summary>
    ''' XmlType puts this type in the given XML namespace when XmlSerializer reads or writes it, and
    ''' only the public read/write properties are serialized.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV30B.Device.AdminInfo.Counter.Parameter")> _
    Public Class CCopyCounterInfo
        Private myType As String = ""
        Private myCount As String = ""

        Public Property [Type] As String
            Get
                Return myType
            End Get
            Set(ByVal Value As String)
                myType = Value
            End Set
        End Property

        ''' <summary>
        ''' Count is kept as text, so Equals compares it textually: "5" and "05" are different
        ''' counts.
        ''' </summary>
        Public Property Count As String
            Get
                Return myCount
            End Get
            Set(ByVal Value As String)
                myCount = Value
            End Set
        End Property


        '********************************************************************************
        'Function parameters:CCopyCounterInfo.Copy()
        '   Return Type :  CCopyCounterInfo
        '   Comment:copy the Copy counter information
        '   date:        201011
        '********************************************************************************
        Public Function Copy() As CCopyCounterInfo
            ' Strings are immutable, so copying the two references gives a copy that later
            ' property changes on either object do not reach.
            Dim _Info As New CCopyCounterInfo
            With _Info
                .Type = Me.Type
                .Count = Me.Count
            End With
            Return _Info
        End Function

        '********************************************************************************
        'Function parameters:CCopyCounterInfo.Equals(ByVal _Info As CCopyCounterInfo)
        '   Return Type :  Boolean
        '   Comment:compare if the data of this object is the same with the data of _Info 
        '   date:        201011
        '********************************************************************************
        Public Function Equals(ByVal objInfo As CCopyCounterInfo) As Boolean
            ' String.Equals compares ordinally and case-sensitively, and the check stops at the
            ' first field that differs. objInfo must not be Nothing, because reading .Type from it
            ' throws NullReferenceException.
            With objInfo
                If Not Me.Type.Equals(.Type) Then Return False
                If Not Me.Count.Equals(.Count) Then Return False
            End With
            Return True
        End Function
    End Class

    <XmlType(Namespace:="DataObjectV30B.Device.AdminInfo.Counter.Parameter")> _
    Public Class CModeCounterInfo
        Private myType As String = ""
        Private myCount As String = ""

        Public Property [Type] As String
            Get
                Return myType
            End Get
            Set(ByVal Value As String)
                myType = Value
            End Set
        End Property

        Public Property Count As String
            Get
                Return myCount
            End Get
            Set(ByVal Value As String)
                myCount = Value
            End Set
        End Property

        '********************************************************************************
        'Function parameters:CModeCounterInfo.Copy()
        '   Return Type :  CModeCounterInfo
        '   Comment:copy the mode counter information
        '   date:        201011
        '********************************************************************************
        Public Function Copy() As CModeCounterInfo
            Dim _Info As New CModeCounterInfo
            With _Info
                .Type = Me.Type
                .Count = Me.Count
            End With
            Return _Info
        End Function

        '********************************************************************************
        'Function parameters:CModeCounterInfo.Equals(ByVal _Info As CModeCounterInfo)
        '   Return Type :  Boolean
        '   Comment:compare if the data of this object is the same with the data of _Info 
        '   date:        201011
        '********************************************************************************
        Public Function Equals(ByVal objInfo As CModeCounterInfo) As Boolean
            With objInfo
                If Not Me.Type.Equals(.Type) Then Return False
                If Not Me.Count.Equals(.Count) Then Return False
            End With
            Return True
        End Function
    End Class

    <XmlType(Namespace:="DataObjectV30B.Device.AdminInfo.Counter.Parameter")> _
    Public Class CModeCounterInfoList
        Inherits Collections.CollectionBase
        ''' <summary>
        ''' The inner CollectionBase list stores Object, so the getter casts back with CType. An
        ''' index outside 0 to Count - 1 throws ArgumentOutOfRangeException.
        ''' </summary>
        Default Public Property Item(ByVal Index As Integer) As CModeCounterInfo
            Get
                Return CType(List(Index),  _
                             Counter.Parameter.CModeCounterInfo)
            End Get
            Set(ByVal Value As CModeCounterInfo)
                List(Index) = Value
            End Set
        End Property

        ''' <summary>
        ''' Returns the zero-based position of the new entry: 0 for the first Add on an empty list,
        ''' then 1. CollectionBase rejects Nothing with ArgumentNullException, so no entry is ever
        ''' Nothing.
        ''' </summary>
        Public Function Add(ByVal value As Parameter.CModeCounterInfo) As Integer
            Return List.Add(value)
        End Function

        ''' <summary>
        ''' IndexOf, Remove and Contains go through Object.Equals, which CModeCounterInfo does not
        ''' override, so they find only the same instance. A Copy of an entry is not found, even
        ''' though Equals on it returns True.
        ''' </summary>
        Public Function IndexOf(ByVal value As Parameter.CModeCounterInfo) As Integer
            Return List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As Parameter.CModeCounterInfo)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As Parameter.CModeCounterInfo)
            ' CollectionBase raises ArgumentException when the value is not in the list.
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As Parameter.CModeCounterInfo) As Boolean
            Return List.Contains(value)
        End Function

        '********************************************************************************
        'Function parameters:CModeCounterInfoList.Copy()
        '   Return Type :  CModeCounterInfoList
        '   Comment:copy the mode counter information
        '   date:        201011
        '********************************************************************************
        Public Function Copy() As CModeCounterInfoList
            Dim _Info As New CModeCounterInfoList
            ' Each entry is copied through its own Copy. With three entries the loop runs for
            ' indexes 0, 1 and 2; with an empty list it does not run, and an empty list is
            ' returned.
            For _Index As Integer = 0 To Me.Count - 1
                _Info.Add(Me.Item(_Index).Copy)
            Next
            Return _Info
        End Function

        '********************************************************************************
        'Function parameters:CModeCounterInfoList.Equals(ByVal _Info As CModeCounterInfoList)
        '   Return Type :  Boolean
        '   Comment:compare if the data of this object is the same with the data of _Info 
        '   date:        201011
        '********************************************************************************
        Public Function Equals(ByVal objInfo As CModeCounterInfoList) As Boolean
            ' Nothing and a different Count both return False before any entry is compared.
            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Me.Count Then Return False
            For _Index As Integer = 0 To Me.Count - 1
                ' Entries are compared pairwise by position, so [A, B] and [B, A] are not equal.
                ' The other list's entry is the one whose Equals is called.
                If Not objInfo(_Index).Equals(Me.Item(_Index)) Then Return False
            Next
            Return True
        End Function
    End Class

End Namespace
