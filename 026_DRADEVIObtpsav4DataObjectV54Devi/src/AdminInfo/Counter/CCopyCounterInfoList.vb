' Keeps an ordered, typed list of CCopyCounterInfo entries built on CollectionBase and adds a
' lookup by counter type. The enum lists the counter kinds GetByType can ask for. GetByType turns
' the enum member into its name and returns the Count of the first entry whose Type string equals
' that name, or -1 if none does. Copy rebuilds the list from each entry's Copy, and Equals
' compares two lists entry by entry in index order.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminInfo.Counter.Parameter

Namespace AdminInfo.Counter

    ''' <summary>
    ''' Column CopyCounterInfoList
    ''' </summary>
    <XmlTypeAttribute(NameSpace:="DataObjectV54.Device.AdminInfo.Counter")> _
    Public Class CCopyCounterInfoList
        Inherits CollectionBase

#Region "Enums"
        ''' <summary>
        ''' Only the member names matter to GetByType, not their numeric values, so renaming a
        ''' member changes which Type string it looks for.
        ''' </summary>
        Enum ETotalCopyCounterType
            BwTotal
            FullColorTotal
            MonoColorTotal
            BiColorTotal
            BwLarge
            FullColorLarge
            MonoColorLarge
            BiColorLarge
        End Enum

#End Region

#Region "Constructor"

        Public Sub New()
        End Sub

#End Region

#Region "Properties"

        Default Public Property Item(ByVal index As Integer) As CCopyCounterInfo
            Get
                ' The typed Add, Insert and setter store only CCopyCounterInfo, so this cast holds
                ' for items added through them; an index outside 0 to Count-1 throws
                ' ArgumentOutOfRangeException.
                Return DirectCast(List.Item(index), CCopyCounterInfo)
            End Get
            Set(ByVal Value As CCopyCounterInfo)
                List.Item(index) = Value
            End Set
        End Property

#End Region

#Region "Methods"

        ''' <summary>
        ''' Add Method
        ''' </summary>
        Public Function Add(ByVal value As CCopyCounterInfo) As Integer
            ' Returns the index of the new entry; CollectionBase validation rejects Nothing here.
            Return List.Add(value)
        End Function

        ''' <summary>
        ''' IndexOf Method
        ''' </summary>
        Public Function IndexOf(ByVal value As CCopyCounterInfo) As Integer
            Return List.IndexOf(value)
        End Function

        ''' <summary>
        ''' Insert Method
        ''' </summary>
        Public Sub Insert(ByVal index As Integer, ByVal value As CCopyCounterInfo)
            ' An index of Count appends the entry; an index outside 0 to Count throws.
            List.Insert(index, value)

        End Sub

        ''' <summary>
        ''' Remove Method
        ''' </summary>
        Public Sub Remove(ByVal value As CCopyCounterInfo)
            ' Throws ArgumentException if the entry is not in the list.
            List.Remove(value)

        End Sub

        ''' <summary>
        ''' Contains Method
        ''' </summary>
        Public Function Contains(ByVal value As CCopyCounterInfo) As Boolean
            Return List.Contains(value)
        End Function

        ''' <summary>
        ''' Copy Method
        ''' </summary>
        Public Function Copy() As CCopyCounterInfoList

            Dim objInfo As New CCopyCounterInfoList
            For i As Integer = 0 To Me.Count - 1 Step 1
                ' The new list receives each entry's Copy result in the same order, so GetByType
                ' finds the same first match on both lists.
                objInfo.Add(Me.Item(i).Copy())
            Next
            Return objInfo

        End Function

        ''' <summary>
        ''' Equals Method
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CCopyCounterInfoList) As Boolean

            If objInfo Is Nothing Then
                Return False
            End If

            ' Lists of different length are unequal without any entry being compared, and two
            ' empty lists are equal.
            If objInfo.Count <> Me.Count Then
                Return False
            End If
            For i As Integer = 0 To Me.Count - 1 Step 1

                ' Entries are matched by position, so two lists holding the same entries in
                ' another order are unequal.
                If Not objInfo.Item(i).Equals(Me.Item(i)) Then
                    Return False
                End If

            Next

            Return True

        End Function

        Public Function GetByType(ByVal _Type As ETotalCopyCounterType) As Long
            ' Enum ToString yields the member name; for example,
            ' ETotalCopyCounterType.FullColorLarge gives "FullColorLarge".
            Dim objString As String = _Type.ToString
            For i As Integer = 0 To Me.Count - 1 Step 1
                ' String.Equals is ordinal and case-sensitive, so an entry typed "fullcolorlarge"
                ' is not found. If two entries share a type, the first in index order wins.
                If Me.Item(i).Type.Equals(objString) = True Then
                    Return Me.Item(i).Count
                End If
            Next
            ' -1 marks that no entry matched, and callers must tell it apart from a real count of
            ' 0.
            Return -1
        End Function

#End Region
    End Class


End Namespace
