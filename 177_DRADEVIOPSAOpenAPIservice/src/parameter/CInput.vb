' Models input trays. CInput holds a CInputTrayCollection, and each CInputTray describes one tray
' with nested paper and level objects. The collection wraps CollectionBase with typed members, a
' shallow Copy and a positional Equals.
Imports System.Xml
Imports System.Xml.Serialization

Namespace parameter

    Public Class CInput
        ''' <summary>
        ''' Serialized as a TrayList wrapper with one Tray element per item. The list is created
        ''' empty with each CInput, so callers can Add without a Nothing check.
        ''' </summary>
        <XmlArrayAttribute(Form:=Schema.XmlSchemaForm.Unqualified)> _
        <XmlArrayItem(elementname:="Tray", Type:=GetType(CInputTray), Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public TrayList As New CInputTrayCollection()
    End Class

    Public Class CInputTray
        <XmlElement(ElementName:="TrayID", Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public TrayID As String
        <XmlElement(ElementName:="Type", Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public Type As String
        <XmlElement(ElementName:="Name", Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public Name As String
        ''' <summary>
        ''' PaperSize, CurrentLevel and CurrentPaper are created with each tray, so their elements
        ''' are written even when never set.
        ''' </summary>
        <XmlElement(ElementName:="PaperSize", Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public PaperSize As New CPaperSize
        <XmlElement(ElementName:="MaxCapacity", Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public MaxCapacity As Integer
        <XmlElement(ElementName:="Wide", Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public Wide As Boolean
        <XmlElement(ElementName:="MediaType", Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public MediaType As String
        <XmlElement(ElementName:="CurrentLevel", Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public CurrentLevel As New CCurrentLevel
        <XmlElement(ElementName:="CurrentPaper", Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public CurrentPaper As New CCurrentPaper
    End Class

    Public Class CInputTrayCollection
        Inherits CollectionBase
        ''' <summary>
        ''' XmlSerializer relies on this typed indexer and on Add to know that items are CInputTray.
        ''' Reading outside 0 to Count-1 throws ArgumentOutOfRangeException.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CInputTray
            Get
                Return CType(List(index), CInputTray)
            End Get
            Set(ByVal Value As CInputTray)
                ' Assignment, Add and Insert all pass CollectionBase validation, which throws
                ' ArgumentNullException for Nothing.
                List(index) = Value
            End Set
        End Property
        Public Function Add(ByVal value As CInputTray) As Integer
            Return (List.Add(value))
        End Function
        Public Function IndexOf(ByVal value As CInputTray) As Integer
            Return (List.IndexOf(value))
        End Function
        Public Sub Insert(ByVal index As Integer, ByVal value As CInputTray)
            ' Index may equal Count, which appends; a larger or negative index throws
            ' ArgumentOutOfRangeException.
            List.Insert(index, value)
        End Sub
        'Remove(System.Object)	Removes the first occurrence of a specific object from the list. 
        Public Shadows Sub Remove(ByVal value As CInputTray)
            ' A tray not in the list makes this throw ArgumentException.
            List.Remove(value)
        End Sub
        Public Function Contains(ByVal value As CInputTray) As Boolean
            Return (List.Contains(value))
        End Function
        '//===================
        '//  Copy a CInputTrayCollection list
        '//  Input : -
        '//  Output : CInputTrayCollection object value 
        '//===================
        Public Function Copy() As CInputTrayCollection
            ' Copies only the list: both collections point at the same CInputTray objects.
            Dim objList As New CInputTrayCollection()
            For i As Integer = 0 To Count - 1 Step 1
                objList.Add(Me(i))
            Next
            Return objList
        End Function

        '//===================
        '//Check a CInputTrayCollection list
        '//Input : object info 
        '//Output : true if the item about object info equals this List
        '//===================
        Public Function Equals(ByVal objInfo As CInputTrayCollection) As Boolean
            If (objInfo Is Nothing) Then
                Return False
            End If
            ' A count mismatch returns False before any item is checked, and two empty lists
            ' compare equal.
            If (objInfo.Count <> Me.Count) Then
                Return False
            End If
            For i As Integer = 0 To Count - 1 Step 1
                ' Each pair is compared by position through the tray's Equals, so reordered trays
                ' are unequal.
                If (Not objInfo(i).Equals(Me(i))) Then
                    Return False
                End If
            Next
            Return True
        End Function


    End Class
End Namespace
