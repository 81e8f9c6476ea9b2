' Holds a multi-select control: the chosen values as a list of strings, a list type, and the
' offered choices as a CSelectionList. The constructor makes both lists non-Nothing, so Copy and
' Equals can call into them directly. Copy clones each list, and Equals delegates to each list's
' own in-order comparison.
Option Strict On
Imports System.Xml.Serialization

Namespace UserAuth.Parameter
    <XmlType(Namespace:="DataObjectV30B.Device.UserAuth.Parameter")> _
    Public Class CStaticMultipleSelectionControl
        ''' <summary>
        ''' Nothing here checks that the chosen values appear among the selection list's IDs or
        ''' names.
        ''' </summary>
        Private myValueList As CStaticMultipleValueList
        Private myListType As String
        Private mySelectionList As CSelectionList

        Public Property ValueList() As CStaticMultipleValueList
            Get
                Return myValueList
            End Get
            Set(ByVal Value As CStaticMultipleValueList)
                myValueList = Value
            End Set
        End Property

        Public Property ListType() As String
            Get
                Return myListType
            End Get
            Set(ByVal Value As String)
                myListType = Value
            End Set
        End Property

        Public Property SelectionList() As CSelectionList
            Get
                Return mySelectionList
            End Get
            Set(ByVal Value As CSelectionList)
                mySelectionList = Value
            End Set
        End Property

        Public Sub New()
            myValueList = New CStaticMultipleValueList
            myListType = ""
            mySelectionList = New CSelectionList
        End Sub

        Public Function Copy() As CStaticMultipleSelectionControl
            Dim myClone As New CStaticMultipleSelectionControl
            With myClone
                ' Copy builds new lists, so adding or removing values on the clone does not change
                ' this object.
                .ValueList = Me.ValueList.Copy
                .ListType = Me.ListType
                .SelectionList = Me.SelectionList.Copy
            End With
            Return myClone
        End Function

        ''' <summary>
        ''' objInfo must not be Nothing, and this object's three members must be set. The lists
        ''' compare in order, so the same values chosen in a different order count as unequal.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CStaticMultipleSelectionControl) As Boolean
            With objInfo
                If Me.ValueList.Equals(.ValueList) = False Then Return False
                If Me.ListType.Equals(.ListType) = False Then Return False
                If Me.SelectionList.Equals(.SelectionList) = False Then Return False
            End With
            Return True
        End Function

    End Class
End Namespace
