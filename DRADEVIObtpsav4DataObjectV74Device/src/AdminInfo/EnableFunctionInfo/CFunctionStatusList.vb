Option Explicit On
Option Strict On
Imports System.Collections.Generic
Imports System.Xml.Serialization

Namespace AdminInfo.EnableFunctionInfo
    ''' <summary>
    ''' [M] Machine Information Table
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(TypeName:="FunctionStatusList")>
    Public Class CFunctionStatusList
        Inherits System.Collections.CollectionBase

#Region "Constructor"

        Public Sub New()
            MyBase.New()
        End Sub

#End Region ' Constructor

#Region "Add to Remove"

        Default Public Property Item(ByVal index As Integer) As CFunctionStatus
            Get
                ' Items are read back with DirectCast. An object of another type, added through
                ' CollectionBase's IList interface, throws InvalidCastException here.
                Return DirectCast(List(index), CFunctionStatus)
            End Get
            Set(ByVal value As CFunctionStatus)
                List(index) = value
            End Set
        End Property

        Public Function Add(ByVal value As CFunctionStatus) As Integer
            Return (List.Add(value))
        End Function

        ''' <summary>
        ''' IndexOf, Contains and Remove go through Object.Equals, which CFunctionStatus does not
        ''' override. They therefore match the same instance, not an equal-valued one.
        ''' </summary>
        Public Function IndexOf(ByVal value As CFunctionStatus) As Integer
            Return (List.IndexOf(value))
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CFunctionStatus)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CFunctionStatus)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CFunctionStatus) As Boolean
            Return (List.Contains(value))
        End Function

#End Region

#Region "Instance"
        ''' <summary>
        ''' Make a copy of this object
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CFunctionStatusList
            Dim theNew As New CFunctionStatusList
            For index As Integer = 0 To Me.Count - 1
                ' Each element is copied through its own Copy, so edits to the new list's items do
                ' not reach this list. A Nothing element would throw here.
                theNew.Add(Me(index).Copy)
            Next index
            Return theNew
        End Function

        ''' <summary>
        ''' Check object value is equal.
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CFunctionStatusList) As Boolean

            ' Nothing gives False rather than throwing. Order matters: the same items in a
            ' different order are not equal.
            If objInfo Is Nothing = True Then
                Return False
            End If

            If objInfo.Count <> Me.Count Then
                Return False
            End If

            For index As Integer = 0 To Me.Count - 1
                If objInfo(index).Equals(Me.Item(index)) = False Then
                    Return False
                End If
            Next index

            Return True
        End Function
#End Region ' Instance

    End Class

End Namespace
