' Describes a selection control that can hold several chosen values. It stores a list of selected
' value strings, a list type string and a selection list of available choices. Copy clones both
' lists so the copy can be edited independently. Equals compares the three parts in turn and
' compares the value list position by position. CStaticMultipleValueList is the typed string
' collection that holds the chosen values.
Imports System.Xml.Serialization


Namespace UserAuth.Parameter
    <XmlType(Namespace:="DataObjectV612.Device.UserAuth.Parameter")> _
    Public Class CStaticMultipleSelectionControl

#Region "Fields"
        Private myValueList As CStaticMultipleValueList
        Private myListType As String
        Private mySelectionList As CSelectionList
#End Region

#Region "Constructors"
        ''' <summary>
        ''' Both lists start empty rather than Nothing, so Copy and Equals can call into them
        ''' without checks.
        ''' </summary>
        Public Sub New()
            myValueList = New CStaticMultipleValueList
            myListType = ""
            mySelectionList = New CSelectionList
        End Sub
#End Region

#Region "Properties"
        Public Property ValueList() As CStaticMultipleValueList
            Get
                Return myValueList
            End Get
            Set(ByVal value As CStaticMultipleValueList)
                myValueList = value
            End Set
        End Property

        Public Property ListType() As String
            Get
                Return myListType
            End Get
            Set(ByVal value As String)
                myListType = value
            End Set
        End Property

        Public Property SelectionList() As CSelectionList
            Get
                Return mySelectionList
            End Get
            Set(ByVal value As CSelectionList)
                mySelectionList = value
            End Set
        End Property

#End Region

#Region "Methods"
        ''' <summary>
        ''' Both collections are cloned through their own Copy. Only the immutable ListType string
        ''' is shared.
        ''' </summary>
        Public Function Copy() As CStaticMultipleSelectionControl
            Dim target As New CStaticMultipleSelectionControl
            With target
                .ValueList = Me.ValueList.Copy
                .ListType = Me.ListType
                .SelectionList = Me.SelectionList.Copy
            End With

            Return target
        End Function

        ''' <summary>
        ''' The value lists are compared by position, so the same values in a different order make
        ''' two controls unequal.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CStaticMultipleSelectionControl) As Boolean
            With objInfo
                If Me.ValueList.Equals(.ValueList) = False Then
                    Return False
                End If

                If Me.ListType.Equals(.ListType) = False Then
                    Return False
                End If

                If Me.SelectionList.Equals(.SelectionList) = False Then
                    Return False
                End If
            End With

            Return True
        End Function
#End Region


    End Class


    <XmlType(Namespace:="DataObjectV612.Device.UserAuth.Parameter")> _
    Public Class CStaticMultipleValueList
        Inherits System.Collections.CollectionBase

#Region "Constructors"
        Public Sub New()
            MyBase.New()
        End Sub
#End Region

#Region "Properties"
        Public Default Property Item(ByVal index As Integer) As String
            Get
                ' CStr converts the stored Object back to String. Every value enters through the
                ' typed String members.
                Return CStr(list.Item(index))
            End Get
            Set(ByVal Value As String)
                Me.List.Item(index) = CStr(Value)
            End Set
        End Property
#End Region

#Region "Methods"
        Public Function Add(ByVal value As String) As Integer
            Return Me.List.Add(value)
        End Function

        ''' <summary>
        ''' For strings Object.Equals compares content, so IndexOf, Contains and Remove match by
        ''' value. Remove deletes only the first match.
        ''' </summary>
        Public Function IndexOf(ByVal value As String) As Integer
            Return Me.List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As String)
            Me.List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As String)
            Me.List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As String) As Boolean
            Return Me.List.Contains(value)
        End Function


        ''' <summary>
        ''' Strings are immutable, so adding the same string references is enough for an independent
        ''' copy.
        ''' </summary>
        Public Function Copy() As CStaticMultipleValueList
            Dim target As New CStaticMultipleValueList

            For i As Integer = 0 To Me.Count - 1
                target.Add(Me(i))
            Next

            Return target
        End Function

        ''' <summary>
        ''' Returns False for Nothing or a different count. Otherwise values are compared position
        ''' by position and case-sensitively, so ["a","b"] and ["a","B"] are unequal.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CStaticMultipleValueList) As Boolean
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
