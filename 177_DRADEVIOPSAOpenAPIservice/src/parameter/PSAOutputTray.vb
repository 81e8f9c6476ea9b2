Option Explicit On
Option Strict On

Imports DRADEVIO.PSA.OpenAPI.service.parameter.base
Imports System
Imports System.Collections.Generic

Namespace parameter
    ''' <summary>Single output tray information </summary>
    ''' <remarks> This class has properties of single output tray information.</remarks>
    Public Class COutputTray
        ''' <summary> Output tray ID.  </summary>
        <System.Xml.Serialization.XmlElement(ElementName:="OutputTrayID", Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public OutputTrayID As String

        ''' <summary> Numerical value expressed as asci code.    </summary>
        ''' <remarks>  This is the property for nickname of output tray.  </remarks>
        <System.Xml.Serialization.XmlElement(ElementName:="NickName", Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public NickName As String

        ''' <summary> max output tray capacity.  </summary>
        ''' <remarks>  This property sets and gets Max output tray capacity.</remarks>
        <System.Xml.Serialization.XmlElement(ElementName:="MaxCapacity", Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public MaxCapacity As Integer

        ''' <summary> Numerical value expressed as asci code.    </summary>
        ''' <remarks>This property sets and gets Output tray type.  </remarks>
        <System.Xml.Serialization.XmlElement(ElementName:="Type", Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Type As String

        ''' <summary> Numerical value expressed as asci code.    </summary>
        ''' <remarks>This property sets and gets Output tray location</remarks>
        <System.Xml.Serialization.XmlElement(ElementName:="Location", Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Location As String

        ''' <summary> Numerical value expressed as asci code.    </summary>
        ''' <remarks>This property sets and gets Status of output tray</remarks>
        <System.Xml.Serialization.XmlElement(ElementName:="Status", Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Status As String
    End Class

    ''' <summary>  Output tray information collection. </summary>
    ''' <remarks>This class has methods and properties that are inherited from 	<see cref="System.Collections.CollectionBase" />.</remarks>
    Public Class COutputTrayCollection
        Inherits CollectionBase

        ''' <summary>
        ''' The XML serializer needs this public parameterless constructor to create the collection.
        ''' </summary>
        Public Sub New()
            MyBase.New()
        End Sub

        '----------------------------------------
        ' Element access property
        '----------------------------------------
        ''' <summary>  This property gets/sets output tray information at a desired index. </summary>
        Default Public Property Item(ByVal index As Integer) As COutputTray
            Get
                Dim retVal As COutputTray
                ' An index outside 0 to Count - 1 throws ArgumentOutOfRangeException.
                retVal = CType(List(index), COutputTray)
                Return retVal
            End Get
            Set(ByVal Value As COutputTray)
                ' Assigning Nothing throws ArgumentNullException, and the old entry stays in
                ' place.
                List(index) = Value
            End Set
        End Property

        '----------------------------------------
        ' Method Add
        '----------------------------------------
        ''' <summary> This property adds an output tray element to the end of the collection. </summary>
        ''' <param name="Value">Output tray to add.</param>
        ''' <returns> Index of added element</returns>
        ''' <remarks>No example necessary (obvious).</remarks>
        Public Function Add(ByVal value As COutputTray) As Integer
            Dim retVal As Integer
            ' Two trays with the same OutputTrayID are both accepted, because no duplicate check
            ' is made.
            retVal = List.Add(value)
            Return retVal
        End Function

        '----------------------------------------
        ' Method IndexOf
        '----------------------------------------
        ''' <summary> This property gets index number of selected element </summary>
        ''' <param name="Value">Output tray to get index from.</param>
        ''' <returns> Index of specified element </returns>
        ''' <remarks>No example necessary (obvious)</remarks>
        Public Function IndexOf(ByVal value As COutputTray) As Integer
            Dim retVal As Integer
            ' Searches by reference, so an equal-looking tray built separately returns -1.
            retVal = List.IndexOf(value)
            Return retVal
        End Function

        '----------------------------------------
        ' Method Insert
        '----------------------------------------
        ''' <summary> This method inserts an element into the collection. </summary>
        ''' <param name="index">Index of to insert element.</param>
        ''' <param name="Value">Element to insert.</param>
        ''' <remarks>No example necessary (obvious)</remarks>
        Public Sub Insert(ByVal index As Integer, ByVal value As COutputTray)
            ' An index equal to Count appends. A negative or larger index throws
            ' ArgumentOutOfRangeException.
            List.Insert(index, value)
        End Sub

        '----------------------------------------
        ' Method Remove
        '----------------------------------------
        ''' <param name="value">Output tray to remove.</param>
        ''' <remarks>No example necessary (obvious)</remarks>
        Public Sub Remove(ByVal value As COutputTray)
            ' Only the first occurrence of the reference is removed. A tray not in the list throws
            ' ArgumentException.
            List.Remove(value)
        End Sub

        '----------------------------------------
        ' Method Contains
        '----------------------------------------
        ''' <param name="value">Output tray to Check</param>
        ''' <returns>True:include False:not include</returns>
        Public Function Contains(ByVal value As COutputTray) As Boolean
            Dim retVal As Boolean
            ' As with IndexOf, this is True only for the very same instance.
            retVal = List.Contains(value)
            Return retVal
        End Function

        '----------------------------------------
        ' collection copy
        '----------------------------------------
        ''' <returns>Copy collection</returns>
        Public Function Copy() As COutputTrayCollection
            Dim retVal As New COutputTrayCollection()
            Dim fol As Integer
            For fol = 0 To Me.Count - 1 Step 1
                ' Trays are shared, not cloned. Editing a tray in the copy edits the source too,
                ' while adding or removing entries in one list does not affect the other.
                retVal.Add(Me(fol))
            Next
            Return retVal
        End Function

        '----------------------------------------
        ' equals
        '----------------------------------------
        ''' <param name="objInfo">collection to compare</param>
        ''' <returns> True:equal, False not equal</returns>
        Public Function Equals(ByVal objInfo As COutputTrayCollection) As Boolean
            ' Returns False for Nothing. Two empty collections compare True.
            If (objInfo Is Nothing) Then
                Return False
            End If
            ' Unequal counts return early, so the loop never indexes past the shorter list.
            If (objInfo.Count <> Me.Count) Then
                Return False
            End If
            Dim fol As Integer

            For fol = 0 To Me.Count - 1 Step 1
                ' COutputTray has no Equals override, so this compares references. A Copy() result
                ' is equal, but a list rebuilt from new trays is not.
                If (objInfo(fol).Equals(Me(fol)) = False) Then
                    Return False
                End If
            Next
            Return True
        End Function

    End Class
End Namespace
