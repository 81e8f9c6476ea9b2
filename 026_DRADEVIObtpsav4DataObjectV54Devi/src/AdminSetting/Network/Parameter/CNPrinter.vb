' Defines an indexed, named entry with a count kept as text, and a typed list of such entries for
' XML settings. NumberValue gives an Integer view of the text and falls back to 0 when it is not
' numeric. The list supports deep Copy, ordered Equals and a lookup of the first entry whose Index
' string matches.
Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter
    <XmlType(TypeName:="NPrinter")> _
    Public Class CNPrinter
        Private myIndex As String
        Private myName As String
        Private myNumber As String

        Public Sub New()
            myIndex = ""
            myName = ""
            ' Default "0" so NumberValue reads 0 on a fresh entry.
            myNumber = "0"
        End Sub

        Public Property Index() As String
            Get
                Return myIndex
            End Get
            Set(ByVal value As String)
                myIndex = value
            End Set
        End Property

        Public Property Name() As String
            Get
                Return myName
            End Get
            Set(ByVal value As String)
                myName = value
            End Set
        End Property

        Public Property Number() As String
            Get
                Return myNumber
            End Get
            Set(ByVal value As String)
                myNumber = value
            End Set
        End Property

        Public Function Copy() As CNPrinter
            Dim tmp As New CNPrinter
            With tmp
                .Index = Me.Index
                .Name = Me.Name
                .Number = Me.Number
            End With
            Return tmp
        End Function

        Public Overloads Function Equals(ByVal objInfo As CNPrinter) As Boolean
            With CType(objInfo, CNPrinter)
                If Me.Index.Equals(.Index) = False Then
                    Return False
                End If
                If Me.Name.Equals(.Name) = False Then
                    Return False
                End If
                If Me.Number.Equals(.Number) = False Then
                    Return False
                End If
            End With
            Return True
        End Function

        ''' <summary>
        ''' Integer view of Number, left out of the XML so only the text is serialized.
        ''' </summary>
        <XmlIgnore()> Public Property NumberValue() As Integer
            Get
                ' Text IsNumeric rejects, such as "" or "abc", yields 0 instead of an error.
                If IsNumeric(myNumber) = False Then
                    Return 0
                Else
                    ' Converts by VB rules: "12" gives 12, "3.7" rounds to 4, and a numeric value
                    ' beyond Integer range raises OverflowException.
                    Return myNumber
                End If
            End Get
            Set(ByVal value As Integer)
                ' Stores the decimal text, so setting 5 writes "5".
                myNumber = value
            End Set
        End Property
    End Class

    <XmlType(TypeName:="NPrinterList")> _
    Public Class CNPrinterList
        Inherits System.Collections.CollectionBase

        Public Sub New()
            MyBase.New()
        End Sub

        Public Default Property Item(ByVal index As Integer) As CNPrinter
            Get
                Return CType(MyBase.List.Item(index), CNPrinter)
            End Get
            Set(ByVal Value As CNPrinter)
                MyBase.List.Item(index) = Value
            End Set
        End Property

        Public Function Add(ByVal value As CNPrinter) As Integer
            Return MyBase.List.Add(value)
        End Function

        ''' <summary>
        ''' Matches by reference through Object.Equals, which the typed Equals overload does not
        ''' replace, so an equal copy is not found; Remove and Contains work the same way.
        ''' </summary>
        Public Function IndexOf(ByVal value As CNPrinter) As Integer
            Return MyBase.List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CNPrinter)
            MyBase.List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CNPrinter)
            MyBase.List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CNPrinter) As Boolean
            Return MyBase.List.Contains(value)
        End Function

        ''' <summary>
        ''' Each entry is copied with its own Copy, so the new list shares no entries with this one.
        ''' </summary>
        Public Function Copy() As CNPrinterList
            Dim tmp As New CNPrinterList
            Dim intLoop As Integer
            For intLoop = 0 To Me.Count - 1 Step 1
                tmp.Add(Me.Item(intLoop).Copy)
            Next
            Return tmp
        End Function

        ''' <summary>
        ''' Returns False for Nothing or a different Count, then compares position by position;
        ''' order matters, and two empty lists are equal.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CNPrinterList) As Boolean
            If objInfo Is Nothing Then
                Return False
            End If
            If objInfo.Count <> Me.Count Then
                Return False
            End If
            Dim intLoop As Integer
            For intLoop = 0 To Me.Count - 1 Step 1
                If objInfo.Item(intLoop).Equals(Me.Item(intLoop)) = False Then
                    Return False
                End If
            Next
            Return True
        End Function

        ''' <summary>
        ''' Linear scan comparing Index as text; the first match wins when indexes repeat, Nothing
        ''' comes back when none matches, and "01" does not find an entry with Index "1".
        ''' </summary>
        Public Function GetItemByIndex(ByVal _Index As String) As CNPrinter
            Dim intLoop As Integer
            For intLoop = 0 To Me.Count - 1 Step 1
                If Me.Item(intLoop).Index = _Index Then
                    Return Me.Item(intLoop)
                End If
            Next
            Return Nothing
        End Function
    End Class
End Namespace
