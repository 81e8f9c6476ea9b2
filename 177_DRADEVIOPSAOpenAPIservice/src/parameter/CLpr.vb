' Models LPR settings. CLpr holds an enable flag, a port and a CLprQueueCollection, and each
' CLprQueue describes one queue. The collection offers typed access, a shallow Copy and an
' order-sensitive Equals.
Imports System.Xml
Imports System.Xml.Serialization

Namespace parameter
    Public Class CLpr
        <XmlElement(ElementName:="Enable", Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public Enable As Boolean
        <XmlElement(ElementName:="PortNo", Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public PortNo As Integer
        ''' <summary>
        ''' Serialized as a QueueList wrapper with one Queue element per item; the list is created
        ''' empty with each CLpr.
        ''' </summary>
        <XmlArrayItem(elementname:="Queue", Type:=GetType(CLprQueue), Form:=Schema.XmlSchemaForm.Unqualified)> _
        <XmlArrayAttribute(Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public QueueList As New CLprQueueCollection
    End Class

    Public Class CLprQueue  'version 3.2
        ''' <summary>
        ''' Index is stored data, not the queue's position in QueueList; nothing here keeps them
        ''' aligned.
        ''' </summary>
        <XmlElement(ElementName:="Index", Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public Index As Integer
        <XmlElement(ElementName:="Enable", Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public Enable As Boolean
        <XmlElement(ElementName:="Name", Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public Name As String
        ''' <summary>
        ''' The field is FunctionName while the XML element is Function.
        ''' </summary>
        <XmlElement(ElementName:="Function", Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public FunctionName As String
        <XmlElement(ElementName:="Filter", Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public Filter As String

    End Class

    Public Class CLprQueueCollection

        Inherits CollectionBase
        ''' <summary>
        ''' The typed indexer and Add let XmlSerializer read and write CLprQueue items. Bad indexes
        ''' throw ArgumentOutOfRangeException.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CLprQueue
            Get
                Return CType(List(index), CLprQueue)
            End Get
            Set(ByVal Value As CLprQueue)
                ' CollectionBase validation throws ArgumentNullException for Nothing here, in Add
                ' and in Insert.
                List(index) = Value
            End Set
        End Property
        Public Function Add(ByVal value As CLprQueue) As Integer
            Return (List.Add(value))
        End Function
        Public Function IndexOf(ByVal value As CLprQueue) As Integer
            Return (List.IndexOf(value))
        End Function
        Public Sub Insert(ByVal index As Integer, ByVal value As CLprQueue)
            ' Valid indexes run from 0 to Count, and Count appends.
            List.Insert(index, value)
        End Sub
        'Remove(System.Object)	Removes the first occurrence of a specific object from the list. 
        Public Shadows Sub Remove(ByVal value As CLprQueue)
            ' Throws ArgumentException if the queue is not present.
            List.Remove(value)
        End Sub
        Public Function Contains(ByVal value As CLprQueue) As Boolean
            Return (List.Contains(value))
        End Function
        '//===================
        '//  Copy a CLprQueueCollection list
        '//  Input : -
        '//  Output : CLprQueueCollection object value 
        '//===================
        Public Function Copy() As CLprQueueCollection
            ' The copy shares the CLprQueue objects with this list, so only its membership is
            ' independent.
            Dim objList As New CLprQueueCollection()
            For i As Integer = 0 To Count - 1 Step 1
                objList.Add(Me(i))
            Next
            Return objList
        End Function

        '//===================
        '//Check a CLprQueueCollection list
        '//Input : object info 
        '//Output : true if the item about object info equals this List
        '//===================
        Public Function Equals(ByVal objInfo As CLprQueueCollection) As Boolean
            If (objInfo Is Nothing) Then
                Return False
            End If
            ' Unequal lengths return False; two empty lists are equal.
            If (objInfo.Count <> Me.Count) Then
                Return False
            End If
            For i As Integer = 0 To Count - 1 Step 1
                ' Queues are compared by position with their Equals, so order matters.
                If (Not objInfo(i).Equals(Me(i))) Then
                    Return False
                End If
            Next
            Return True
        End Function


    End Class
End Namespace
