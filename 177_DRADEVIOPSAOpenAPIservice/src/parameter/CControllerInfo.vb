Imports System.Xml
Imports System.Xml.Serialization

Namespace parameter

''' <summary>
''' Controller Information
''' </summary>
Public Class CControllerInfo
    ''' <summary>
    ''' Controller type.
    ''' </summary>
    <XmlElement(ElementName:="Type", Form:=Schema.XmlSchemaForm.Unqualified)> _
    Public Type As String

    ''' <summary>
    ''' Controller name.
    ''' </summary>
    <XmlElement(ElementName:="Name", Form:=Schema.XmlSchemaForm.Unqualified)> _
    Public Name As String

    ''' <summary>
    ''' Firmware version of the device
    ''' </summary>
    <XmlElement(ElementName:="Version", Form:=Schema.XmlSchemaForm.Unqualified)> _
    Public Version As String
End Class

''' <summary>
''' Array CControllerInfo
''' </summary>
Public Class CControllerInfoCollection
    Inherits CollectionBase

    ''' <summary>
    ''' Constructor
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Default function for third-party
    ''' </summary>
    Public Default Property Item(ByVal index As Integer) As CControllerInfo
        Get
            ' An out-of-range index throws ArgumentOutOfRangeException. XmlSerializer handles the
            ' collection through this indexer together with the typed Add.
            Return CType(List(index), CControllerInfo)
        End Get
        Set(ByVal Value As CControllerInfo)
            ' Nothing is rejected with ArgumentNullException, so every slot holds a
            ' CControllerInfo.
            List(index) = Value
        End Set
    End Property

    ''' <summary>
    ''' Add Item
    ''' </summary>
    ''' <param name="value">CControllerInfo</param>
    ''' <returns>int</returns>
    Public Function Add(ByVal value As CControllerInfo) As Integer
        Return List.Add(value)
    End Function

    ''' <summary>
    ''' Find index of item
    ''' </summary>
    ''' <param name="value">CControllerInfo</param>
    ''' <returns>int</returns>
    Public Function IndexOf(ByVal value As CControllerInfo) As Integer
        ' Returns -1 when not found; matching uses Equals, and the first occurrence wins.
        Return List.IndexOf(value)
    End Function

    ''' <summary>
    ''' Insert item
    ''' </summary>
    ''' <param name="index">int</param>
    ''' <param name="value">CControllerInfo</param>
    Public Sub Insert(ByVal index As Integer, ByVal value As CControllerInfo)
        List.Insert(index, value)
    End Sub

    ''' <summary>
    ''' Remove item
    ''' </summary>
    ''' <param name="value">CControllerInfo</param>
    Public Sub Remove(ByVal value As CControllerInfo)
        ' Throws ArgumentException when value is absent, so check Contains first when it may not
        ' be there.
        List.Remove(value)
    End Sub

    ''' <summary>
    ''' Find whether item exists in the list
    ''' </summary>
    ''' <param name="value">CControllerInfo</param>
    ''' <returns>bool</returns>
    Public Function Contains(ByVal value As CControllerInfo) As Boolean
        Return List.Contains(value)
    End Function

    ''' <summary>
    ''' Copy list
    ''' </summary>
    ''' <returns>CControllerInfoCollection</returns>
    Public Function Copy() As CControllerInfoCollection
        Dim objValues As CControllerInfoCollection = New CControllerInfoCollection
        Dim i As Integer
        For i = 0 To Count - 1
            ' Copies references: the new collection has its own membership but shares the
            ' CControllerInfo objects with this one.
            objValues.Add(Me(i))
        Next i
        Return objValues
    End Function

    ''' <summary>
    ''' Equals
    ''' </summary>
    ''' <param name="objInfo">CControllerInfoCollection</param>
    ''' <returns>bool</returns>
    Public Function [Equals](ByVal objInfo As CControllerInfoCollection) As Boolean
        ' This is an overload, not an override; a call typed as Object bypasses it and uses
        ' Object.Equals.
        If objInfo Is Nothing Then
            Return False
        Else
            If objInfo.Count <> Me.Count Then
                Return False
            Else
                Dim i As Integer
                For i = 0 To Count - 1
                    ' The same items in another order make this return False.
                    If Not objInfo.Item(i).Equals(Me.Item(i)) Then
                        Return False
                    End If
                Next i
            End If
        End If
        Return True
    End Function
End Class
End Namespace
