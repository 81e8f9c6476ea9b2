Imports System
Imports System.Collections

Namespace AdminSetting.Permanent.Parameter

    ''' <summary>
    ''' Collection of TraySetting Class
    ''' </summary>
    ''' <remarks>XML Serializable</remarks>
    Public Class CTraySettingCollection
        Inherits CollectionBase
        ''' <summary>
        ''' New Method - CTraySettingCollection
        ''' </summary>
        Public Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' Item - Array get or set the  specified item of CTraySetting Collection
        ''' </summary>
        ''' <value>index = item Index</value>
        ''' <returns>CTraySetting</returns>
        ''' <remarks>index is integer value</remarks>
        Default Public Property Item(ByVal index As Integer) As CTraySetting
            Get
                ' An index outside 0 to Count - 1 throws ArgumentOutOfRangeException.
                Return CType(MyBase.List(index), CTraySetting)
            End Get
            Set(ByVal value As CTraySetting)
                MyBase.List(index) = value
            End Set
        End Property

        ''' <summary>
        ''' Add - Append CTraySetting Object to Last List
        ''' </summary>
        ''' <param name="value">CTraySetting Object</param>
        ''' <returns>Added Index</returns>
        Public Function Add(ByVal value As CTraySetting) As Integer
            Add = MyBase.List.Add(value)
        End Function

        ''' <summary>
        ''' IndexOf - Get Index Number of Specified Object
        ''' </summary>
        ''' <param name="value">CTraySetting Object for Search</param>
        ''' <returns>Index Number</returns>
        ''' <remarks>If the Collection does not contain the specified object, IndexOf return -1</remarks>
        Public Function IndexOf(ByVal value As CTraySetting) As Integer
            ' Matches by reference, because CTraySetting.Equals is an overload and not an override
            ' of Object.Equals. An equal-valued copy gives -1.
            IndexOf = MyBase.List.IndexOf(value)
        End Function

        ''' <summary>
        ''' Insert - Insert CTraySetting Object at Specified Number 
        ''' </summary>
        ''' <param name="index">Index Number</param>
        ''' <param name="value">CTraySetting Object</param>
        ''' <remarks>index must be a valid index of the Collection</remarks>
        Public Sub Insert(ByVal index As Integer, ByVal value As CTraySetting)
            ' index may also equal Count, in which case the object is appended.
            MyBase.List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' Remove - Remove CTraySetting to Specified Object
        ''' </summary>
        Public Sub Remove(ByVal value As CTraySetting)
            ' Matches by reference, as IndexOf does. Throws ArgumentException if the object is not
            ' in the collection.
            MyBase.List.Remove(value)
        End Sub


        ''' <summary>
        ''' Contains - Return Included Value of Specified Class
        ''' </summary>
        ''' <param name="value">CTraySetting value</param>
        ''' <returns>if included the value returns True</returns>
        Public Function Contains(ByVal value As CTraySetting) As Boolean
            Contains = MyBase.List.Contains(value)
        End Function

        ''' <summary>
        ''' Copy - Copy all Objects of This Collection to a New Collection
        ''' </summary>
        ''' <returns>Returns Other CTraySetting Copiedd From this original CTraySettingCollecion</returns>
        Public Function Copy() As CTraySettingCollection
            ' Each item is copied with its own Copy, so the new collection shares no CTraySetting
            ' instance with this one.
            Dim Ret As New CTraySettingCollection
            For i As Integer = 0 To Me.Count - 1 Step 1
                Ret.Add(Me.Item(i).Copy)
            Next
            Return Ret
        End Function

        ''' <summary>
        ''' Equals - Comparison between Two Instance (Each object in Collecion)
        ''' </summary>
        ''' <param name="objInfo">Copied CTraySettingCollection</param>
        ''' <returns>Result of Comparison</returns>
        Public Overloads Function Equals(ByVal objInfo As CTraySettingCollection) As Boolean
            ' Compared position by position, so the same trays in another order are not equal. Two
            ' empty collections are equal.
            If objInfo Is Nothing Then
                Equals = False
            ElseIf objInfo.Count <> Me.Count Then
                Equals = False
            Else
                For i As Integer = 0 To Me.Count - 1
                    If Not objInfo.Item(i).Equals(Me.Item(i)) Then
                        Equals = False
                        Exit Function
                    End If
                Next
                Equals = True
            End If
        End Function

    End Class

End Namespace
