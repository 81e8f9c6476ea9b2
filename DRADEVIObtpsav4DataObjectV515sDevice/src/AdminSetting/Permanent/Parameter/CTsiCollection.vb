Imports System
Imports System.Collections

Namespace AdminSetting.Permanent.Parameter

    ''' <summary>
    ''' Tsi Collection
    ''' </summary>
    ''' <remarks>Array CTsiCollection</remarks>
    Public Class CTsiCollection
        Inherits CollectionBase
        ''' <summary>
        ''' New Method - CTsiCollection
        ''' </summary>
        Public Sub New()
            ' By default CollectionBase rejects Nothing, so Copy and Equals can call into each
            ' element without null checks.
            MyBase.New()
        End Sub

        ''' <summary>
        ''' Item - Array get or set the  specified item of CTsiSetting Collection
        ''' </summary>
        ''' <value>index = item Index</value>
        ''' <returns>CTsiSetting</returns>
        ''' <remarks>index is integer value</remarks>
        Default Public Property Item(ByVal index As Integer) As CTsiSetting
            Get
                ' An index outside 0 to Count - 1 throws ArgumentOutOfRangeException.
                Return CType(MyBase.List(index), CTsiSetting)
            End Get
            Set(ByVal value As CTsiSetting)
                MyBase.List(index) = value
            End Set
        End Property

        ''' <summary>
        ''' Add - Append CTsiSetting Object to Last List
        ''' </summary>
        ''' <param name="value">CTsiSetting Object</param>
        ''' <returns>Added Index</returns>
        Public Function Add(ByVal value As CTsiSetting) As Integer
            Add = MyBase.List.Add(value)
        End Function

        ''' <summary>
        ''' IndexOf - Get Index Number of Specified Object
        ''' </summary>
        ''' <param name="value">CTsiSetting Object for Search</param>
        ''' <returns>Index Number</returns>
        ''' <remarks>If the Collection does not contain the specified object, IndexOf return -1</remarks>
        Public Function IndexOf(ByVal value As CTsiSetting) As Integer
            IndexOf = MyBase.List.IndexOf(value)
        End Function

        ''' <summary>
        ''' Insert - Insert CTsiSetting Object at Specified Number 
        ''' </summary>
        ''' <param name="index">Index Number</param>
        ''' <param name="value">CTsiSetting Object</param>
        ''' <remarks>index must be a valid index of the Collection</remarks>
        Public Sub Insert(ByVal index As Integer, ByVal value As CTsiSetting)
            MyBase.List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' Remove - Remove CTsiSetting to Specified Object
        ''' </summary>
        Public Sub Remove(ByVal value As CTsiSetting)
            ' CollectionBase throws ArgumentException when the object is not found.
            MyBase.List.Remove(value)
        End Sub


        ''' <summary>
        ''' Contains - Return Included Value of Specified Class
        ''' </summary>
        ''' <param name="value">CTsiSetting value</param>
        ''' <returns>if included the value returns True</returns>
        Public Function Contains(ByVal value As CTsiSetting) As Boolean
            Contains = MyBase.List.Contains(value)
        End Function

        ''' <summary>
        ''' Copy - Copy all Objects of This Collection to a New Collection
        ''' </summary>
        ''' <returns>Returns Other CTsiSetting Copiedd From this original CTsiCollecion</returns>
        Public Function Copy() As CTsiCollection
            ' Builds the result from CTsiSetting.Copy of each element, keeping the same order.
            Dim Ret As New CTsiCollection
            For i As Integer = 0 To Me.Count - 1 Step 1
                Ret.Add(Me.Item(i).Copy)
            Next
            Return Ret
        End Function

        ''' <summary>
        ''' Equals - Comparison between Two Instance (Each object in Collecion)
        ''' </summary>
        ''' <param name="objInfo">Copied CTsiCollection</param>
        ''' <returns>Result of Comparison</returns>
        Public Overloads Function Equals(ByVal objInfo As CTsiCollection) As Boolean
            ' Compared position by position, so order matters. Nothing or a different count gives
            ' False, and two empty collections are equal.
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
