' Defines constraint value types for XML serialization. CValueInf wraps one CTargetValue,
' CValueList is a typed collection of CValueInf, and CValueMinMax and CXmlVersion each hold a pair
' of numbers. Every type has a Copy that builds a new instance and copies its members, cloning
' nested objects through their own Copy. Each type also has a typed Equals that compares members
' one by one. These typed Equals methods sit beside Object.Equals without overriding it, so
' collection lookups still match by reference, and callers who want value comparison must call
' them directly.
Option Strict On

Imports System

Namespace Constraints
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV53.Device.Constraints")> _
    Public Class CValueInf

#Region "XML :TargetValue"
        Private myTargetValue As CTargetValue
        Public Property TargetValue() As CTargetValue
            Get
                Return myTargetValue
            End Get
            Set(ByVal Value As CTargetValue)
                myTargetValue = Value
            End Set
        End Property
#End Region

        Public Sub New()
            ' Starts with an empty CTargetValue so TargetValue is set after construction, which
            ' Copy and Equals rely on when they call into it.
            myTargetValue = New CTargetValue
        End Sub

        Public Function Copy() As CValueInf
            Dim objNew As New CValueInf

            With objNew
                ' The nested CTargetValue is cloned through its own Copy rather than shared, so
                ' editing the copy leaves this instance unchanged.
                .TargetValue = Me.TargetValue.Copy
            End With

            Return objNew
        End Function

        ''' <summary>
        ''' Equality is delegated to CTargetValue.Equals; objInfo must not be Nothing, since its
        ''' TargetValue is read inside the With block.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CValueInf) As Boolean
            With objInfo

                If (Not Me.TargetValue.Equals(.TargetValue)) Then
                    Return False
                End If

            End With

            Return True
        End Function

    End Class

    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV53.Device.Constraints")> _
    Public Class CValueList
        Inherits System.Collections.CollectionBase

        Public Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' Typed indexer over the CollectionBase inner list; an index outside 0 to Count - 1 raises
        ''' ArgumentOutOfRangeException, and the getter casts the stored object back to CValueInf.
        ''' </summary>
        Public Default Property Item(ByVal index As Integer) As CValueInf
            Get
                Return CType(Me.List(index), CValueInf)
            End Get
            Set(ByVal Value As CValueInf)
                Me.List(index) = Value
            End Set
        End Property

        ''' <summary>
        ''' Returns the zero-based position of the new entry, e.g. 0 for the first item added to an
        ''' empty list.
        ''' </summary>
        Public Function Add(ByVal value As CValueInf) As Integer
            Return Me.List.Add(value)
        End Function

        ''' <summary>
        ''' IndexOf, Remove and Contains match by Object.Equals, which CValueInf does not override,
        ''' so they find the same instance only, not an equal copy.
        ''' </summary>
        Public Function IndexOf(ByVal value As CValueInf) As Integer
            Return Me.List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CValueInf)
            Me.List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CValueInf)
            Me.List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CValueInf) As Boolean
            Return Me.List.Contains(value)
        End Function

        Public Function Copy() As CValueList
            Dim objNew As New CValueList
            Dim index As Integer

            ' Each element is cloned with CValueInf.Copy in index order, so the new list keeps the
            ' same order and shares no entries; an empty list yields an empty copy.
            For index = 0 To Me.Count - 1
                objNew.Add(Me.Item(index).Copy)
            Next

            Return objNew
        End Function

        Public Function Equals(ByVal objInfo As CValueList) As Boolean
            Dim index As Integer

            If (objInfo Is Nothing) Then
                Return False
            End If

            ' Lists of different lengths are unequal; with equal lengths, elements are compared
            ' pairwise by position, so the same values in another order compare as unequal.
            If (objInfo.Count <> Me.Count) Then
                Return False
            End If

            For index = 0 To Me.Count - 1
                If (Not objInfo(index).Equals(Me.Item(index))) Then
                    Return False
                End If
            Next

            Return True
        End Function

    End Class

    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV53.Device.Constraints")> _
    Public Class CValueMinMax

#Region "XML :Min"
        ''' <summary>
        ''' Min and Max default to 0 and are stored as given; nothing here keeps Min at or below
        ''' Max.
        ''' </summary>
        Private myMin As Long = 0
        Public Property Min() As Long
            Get
                Return myMin
            End Get
            Set(ByVal Value As Long)
                myMin = Value
            End Set
        End Property
#End Region

#Region "XML :Max"
        Private myMax As Long = 0
        Public Property Max() As Long
            Get
                Return myMax
            End Get
            Set(ByVal Value As Long)
                myMax = Value
            End Set
        End Property
#End Region

        Public Sub New()
        End Sub

        Public Function Copy() As CValueMinMax
            Dim objNew As New CValueMinMax

            With objNew
                .Min = Me.Min
                .Max = Me.Max
            End With

            Return objNew
        End Function

        Public Function Equals(ByVal objInfo As CValueMinMax) As Boolean
            With objInfo

                ' Both bounds must match exactly; objInfo must not be Nothing.
                If (Not Me.Min.Equals(.Min)) Then
                    Return False
                End If

                If (Not Me.Max.Equals(.Max)) Then
                    Return False
                End If

            End With

            Return True
        End Function

    End Class

    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV53.Device.Constraints")> _
    Public Class CXmlVersion

#Region "XML :Major"
        Private myMajor As Integer = 0
        Public Property Major() As Integer
            Get
                Return myMajor
            End Get
            Set(ByVal Value As Integer)
                myMajor = Value
            End Set
        End Property
#End Region

#Region "XML :Minor"
        Private myMinor As Integer = 0
        Public Property Minor() As Integer
            Get
                Return myMinor
            End Get
            Set(ByVal Value As Integer)
                myMinor = Value
            End Set
        End Property
#End Region

        Public Sub New()
        End Sub

        Public Function Copy() As CXmlVersion
            Dim objNew As New CXmlVersion

            With objNew
                .Major = Me.Major
                .Minor = Me.Minor
            End With

            Return objNew
        End Function

        Public Function Equals(ByVal objInfo As CXmlVersion) As Boolean
            With objInfo

                ' Both parts must match, e.g. Major 5, Minor 3 against Major 5, Minor 4 passes the
                ' Major check and returns False at Minor.
                If (Not Me.Major.Equals(.Major)) Then
                    Return False
                End If

                If (Not Me.Minor.Equals(.Minor)) Then
                    Return False
                End If

            End With

            Return True
        End Function
    End Class

End Namespace
