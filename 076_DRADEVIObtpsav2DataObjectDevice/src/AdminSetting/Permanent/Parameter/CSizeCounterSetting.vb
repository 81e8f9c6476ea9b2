Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter
    ''' <summary>
    ''' Size Counter Setting
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(Namespace:="DataObject.Device.AdminSetting.Permanent.Parameter")> Public Class CSizeCounterSetting
        ''' <summary>
        ''' Index
        ''' </summary>
        ''' <remarks></remarks>
        Private myIndex As String = ""
        ''' <summary>
        ''' Size Code
        ''' </summary>
        ''' <remarks></remarks>
        Private mySizeCode As String = ""
        ''' <summary>
        ''' Media
        ''' </summary>
        ''' <remarks></remarks>
        Private myMedia As String = ""

        ''' <summary>
        ''' Index
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Property Index() As String
            Get
                Return Me.myIndex
            End Get
            Set(ByVal Value As String)
                Me.myIndex = Value
            End Set
        End Property
        ''' <summary>
        ''' Size Code
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Property SizeCode() As String
            Get
                Return Me.mySizeCode
            End Get
            Set(ByVal Value As String)
                Me.mySizeCode = Value
            End Set
        End Property
        ''' <summary>
        ''' Media
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Property Media() As String
            Get
                Return Me.myMedia
            End Get
            Set(ByVal Value As String)
                Me.myMedia = Value
            End Set
        End Property
        ''' <summary>
        ''' Copy Method
        ''' </summary>
        ''' <returns>CSizeCounterSetting</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CSizeCounterSetting
            ' Every field is a String, so assigning them gives the copy values that cannot change
            ' through the original, and edits to either object stay separate.
            Dim objInfo As New CSizeCounterSetting()
            With objInfo
                .Index = Me.Index
                .SizeCode = Me.SizeCode
                .Media = Me.Media
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' Equals Method
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CSizeCounterSetting) As Boolean
            ' objInfo must not be Nothing, because the With block reads its fields and would throw
            ' NullReferenceException. No field of Me may be Nothing either; this holds while
            ' callers keep the "" defaults instead of assigning Nothing.
            With objInfo
                ' String.Equals is ordinal and case-sensitive, so "A4" and "a4" count as
                ' different. The first field that differs ends the check.
                If Not Me.Index.Equals(.Index) Then
                    Return False
                End If
                If Not Me.SizeCode.Equals(.SizeCode) Then
                    Return False
                End If
                If Not Me.Media.Equals(.Media) Then
                    Return False
                End If
            End With
            Return True
        End Function

    End Class
    ''' <summary>
    ''' Size Counter Setting collection
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(Namespace:="DataObject.Device.AdminSetting.Permanent.Parameter")> Public Class CSizeCounterSettingCollection
        Inherits CollectionBase

        ''' <summary>
        ''' Default constructor
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            MyBase.New()
        End Sub
        ''' <summary>
        ''' 
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Default Public Property Item(ByVal index As Integer) As CSizeCounterSetting
            Get
                ' An index outside 0 to Count - 1 throws ArgumentOutOfRangeException.
                Return CType(List(index), CSizeCounterSetting)
            End Get
            Set(ByVal Value As CSizeCounterSetting)
                List(index) = Value
            End Set
        End Property
        ''' <summary>
        ''' Add a object
        ''' </summary>
        ''' <param name="value"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Add(ByVal value As CSizeCounterSetting) As Integer
            ' CollectionBase validation rejects Nothing with ArgumentNullException, so Add never
            ' stores a Nothing entry. The return value is the position of the new item.
            Return (List.Add(value))
        End Function
        ''' <summary>
        ''' Returns the index of a object in the collection. If the object is not found, returns -1.
        ''' </summary>
        ''' <param name="value"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IndexOf(ByVal value As CSizeCounterSetting) As Integer
            ' Equals here overloads Object.Equals rather than overriding it. IndexOf, Contains and
            ' Remove therefore match the same instance, not an entry with equal field values.
            Return (List.IndexOf(value))
        End Function
        ''' <summary>
        ''' Insert a object before the index
        ''' </summary>
        ''' <param name="index"></param>
        ''' <param name="value"></param>
        ''' <remarks></remarks>
        Public Sub Insert(ByVal index As Integer, ByVal value As CSizeCounterSetting)
            List.Insert(index, value)
        End Sub
        ''' <summary>
        ''' Removing a object from the collection. It will cause an exception if the object is not in the collection.
        ''' </summary>
        ''' <param name="value"></param>
        ''' <remarks></remarks>
        Public Sub Remove(ByVal value As CSizeCounterSetting)
            List.Remove(value)
        End Sub
        ''' <summary>
        ''' Determine whether a object is in the collection
        ''' </summary>
        ''' <param name="value"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Contains(ByVal value As CSizeCounterSetting) As Boolean
            Return (List.Contains(value))
        End Function
        ''' <summary>
        ''' Copy Method
        ''' </summary>
        ''' <returns>CSizeCounterSettingCollection</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CSizeCounterSettingCollection
            Dim objInfo As New CSizeCounterSettingCollection()
            Dim i As Integer
            For i = 0 To Me.Count - 1
                ' Each element is copied through its own Copy, so the new collection shares no
                ' element objects with this one. An empty collection yields an empty copy.
                objInfo.Add(Me(i).Copy())
            Next
            Return objInfo
        End Function

        ''' <summary>
        ''' Equals Method
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CSizeCounterSettingCollection) As Boolean
            If objInfo Is Nothing Then
                Return False
            End If
            ' Entries are compared by position, so the same settings in a different order are
            ' unequal.
            If objInfo.Count <> Me.Count Then
                Return False
            End If
            Dim i As Integer
            For i = 0 To Me.Count - 1
                If Not objInfo(i).Equals(Me(i)) Then
                    Return False
                End If
            Next

            Return True
        End Function

    End Class
End Namespace
