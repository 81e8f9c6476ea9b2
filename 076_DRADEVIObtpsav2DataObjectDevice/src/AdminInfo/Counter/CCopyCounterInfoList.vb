' Keeps an ordered, XML-serializable list of Parameter.CCopyCounterInfo entries on CollectionBase
' and adds a lookup by counter type. Typed wrappers pass calls to the inner List, and Copy and
' Equals walk it by index using each entry's Copy and Equals. GetByType turns an enum member into
' its name and returns the Count of the first entry whose Type matches.
Imports System
Imports System.Collections
Imports System.Xml.Serialization

Namespace AdminInfo.Counter
    <XmlType(NameSpace:="DataObject.Device.AdminInfo.Counter")> _
Public Class CCopyCounterInfoList
    Inherits System.Collections.CollectionBase

#Region "Enum"
    ''' <summary>
    ''' Only the member names matter to GetByType, which matches on ToString; renaming a member
    ''' changes which entries it finds, while the numbers 0 to 8 are not used.
    ''' </summary>
    Public Enum ETotalCopyCounterType
        BwTotal = 0
        FullColorTotal
        MonoColorTotal
        BiColorTotal
        Total
        BwLarge
        FullColorLarge
        MonoColorLarge
        BiColorLarge
    End Enum
#End Region

#Region "Access Property"
    Public Default Property Item(ByVal index As Integer) As Parameter.CCopyCounterInfo
        Get
            Return CType(List.Item(index), Parameter.CCopyCounterInfo)
        End Get
        Set(ByVal value As Parameter.CCopyCounterInfo)
            List.Item(index) = value
        End Set
    End Property
#End Region

#Region "Constructor"
    ' NO CONSTRUCTOR

#End Region

#Region "Method for List"
    Public Function Add(ByVal value As Parameter.CCopyCounterInfo) As Integer
        Add = List.Add(value)
    End Function

    Public Function IndexOf(ByVal value As Parameter.CCopyCounterInfo) As Integer
        IndexOf = List.IndexOf(value)
    End Function

    Public Sub Insert(ByVal index As Integer, ByVal value As Parameter.CCopyCounterInfo)
        List.Insert(index, value)
    End Sub

    Public Sub Remove(ByVal value As Parameter.CCopyCounterInfo)
        List.Remove(value)
    End Sub

    Public Function Contains(ByVal value As Parameter.CCopyCounterInfo) As Boolean
        ' If value Is not found in the List Of items, it returns False otherwise True. 
        Contains = List.Contains(value)
    End Function
#End Region

#Region "Public Method"
    Public Function Copy() As CCopyCounterInfoList
        Dim objNew As New CCopyCounterInfoList
        For lc As Integer = 0 To Me.Count - 1
            objNew.Add(Me.Item(lc).Copy)
        Next lc
        Return objNew
    End Function

    ''' <summary>
    ''' A Nothing argument or a different Count returns False; otherwise entries are compared by
    ''' position, so the same entries in another order are unequal.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CCopyCounterInfoList) As Boolean

        If (objInfo Is Nothing) Then
            Return False
        End If

        If objInfo.Count <> Me.Count Then
            Return False
        End If

        For lc As Integer = 0 To Me.Count - 1
            If objInfo.Item(lc).Equals(Me.Item(lc)) = False Then
                Return False
            End If
        Next lc
        Return True
    End Function

    ''' <summary>
    ''' Scans from index 0 and returns the first match, so later duplicates are ignored; with no
    ''' match, or on an empty list, the result is -1. For example, MonoColorTotal becomes the text
    ''' MonoColorTotal, and an entry with that Type returns its Count through Convert.ToInt64, which
    ''' must be able to convert it to a 64-bit integer.
    ''' </summary>
    Public Function GetByType(ByVal _Type As ETotalCopyCounterType) As Long
        Dim strTotalType As String = _Type.ToString

        For lc As Integer = 0 To Me.Count - 1
            If Me.Item(lc).Type.Equals(strTotalType) = True Then
                Return Convert.ToInt64(Me.Item(lc).Count)
            End If
        Next lc

        Return -1

    End Function
#End Region
End Class
End Namespace
