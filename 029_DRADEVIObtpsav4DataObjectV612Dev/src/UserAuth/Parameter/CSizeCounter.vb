' Pairs a size code with a count, both stored as text, and provides a typed collection of these
' pairs. The collection's Copy clones every element through CSizeCounter.Copy. Its Equals walks
' both collections in order and relies on the element's case-sensitive string comparison.
Imports System.Xml.Serialization

Namespace UserAuth.Parameter
    <XmlType(Namespace:="DataObjectV612.Device.UserAuth.Parameter")> _
    Public Class CSizeCounter

#Region "Fields"
        Private mySizeCode As String
        Private myCount As String
#End Region

#Region "Constructors"
        ''' <summary>
        ''' Both fields start as empty strings rather than Nothing, so Equals can call String.Equals
        ''' on them.
        ''' </summary>
        Public Sub New()
            mySizeCode = ""
            myCount = ""
        End Sub
#End Region

#Region "Properties"
        Public Property SizeCode() As String
            Get
                Return mySizeCode
            End Get
            Set(ByVal value As String)
                mySizeCode = value
            End Set
        End Property

        Public Property Count() As String
            Get
                Return myCount
            End Get
            Set(ByVal value As String)
                myCount = value
            End Set
        End Property
#End Region

#Region "Methods"
        ''' <summary>
        ''' Strings are immutable, so copying the two references gives a fully independent instance.
        ''' </summary>
        Public Function Copy() As CSizeCounter
            Dim obj As New CSizeCounter()

            With obj
                .SizeCode = Me.SizeCode
                .Count = Me.Count
            End With

            Return obj
        End Function

        ''' <summary>
        ''' Both strings must match exactly and case-sensitively, so "5" and "05" count as
        ''' different. objInfo must not be Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CSizeCounter) As Boolean
            With objInfo
                If Me.SizeCode.Equals(.SizeCode) = False Then
                    Return False
                End If
                If Me.Count.Equals(.Count) = False Then
                    Return False
                End If
            End With

            Return True
        End Function
#End Region


    End Class


    <XmlType(Namespace:="DataObjectV612.Device.UserAuth.Parameter")> _
    Public Class CSizeCounterCollection
        Inherits System.Collections.CollectionBase

#Region "Constructors"
        Public Sub New()
            MyBase.New()
        End Sub
#End Region

#Region "Properties"
        Public Default Property Item(ByVal index As Integer) As CSizeCounter
            Get
                Return list.Item(index)
            End Get
            Set(ByVal Value As CSizeCounter)
                Me.List.Item(index) = Value
            End Set
        End Property
#End Region

#Region "Methods"
        Public Function Add(ByVal value As CSizeCounter) As Integer
            Return Me.List.Add(value)
        End Function

        ''' <summary>
        ''' IndexOf, Contains and Remove rely on Object.Equals, which is reference identity for this
        ''' element type. A separate instance with equal fields is not found.
        ''' </summary>
        Public Function IndexOf(ByVal value As CSizeCounter) As Integer
            Return Me.List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CSizeCounter)
            Me.List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CSizeCounter)
            Me.List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CSizeCounter) As Boolean
            Return Me.List.Contains(value)
        End Function


        ''' <summary>
        ''' Each element is cloned, so changing the copy leaves this collection untouched.
        ''' </summary>
        Public Function Copy() As CSizeCounterCollection
            Dim target As New CSizeCounterCollection

            For i As Integer = 0 To Me.Count - 1
                target.Add(Me(i).Copy)
            Next

            Return target
        End Function

        ''' <summary>
        ''' Returns False for Nothing or a different count. Order matters: [A, B] and [B, A] are
        ''' unequal.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CSizeCounterCollection) As Boolean
            If objInfo Is Nothing Then
                Return False
            ElseIf objInfo.Count <> Me.Count Then
                Return False
            End If

            For i As Integer = 0 To Me.Count - 1

                If objInfo.Item(i).Equals(Me(i)) = False Then
                    Return False
                End If

            Next

            Return True

        End Function

#End Region


    End Class

End Namespace
