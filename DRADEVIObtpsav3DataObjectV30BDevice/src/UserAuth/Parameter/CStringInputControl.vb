' Holds the settings of a text-entry field as five strings, all starting empty: the entered value,
' how it is displayed, which keyboard to show, and Min and Max kept as text. The class serializes
' to XML through its public read/write properties. Copy and Equals let callers duplicate an
' instance and then detect whether any of the five fields was edited.
Option Strict On
Imports System.Xml.Serialization

Namespace UserAuth.Parameter
    <XmlType(Namespace:="DataObjectV30B.Device.UserAuth.Parameter")> _
    Public Class CStringInputControl
        Private myValue As String
        Private myDisplayType As String
        Private myKeyBoardType As String
        Private myMin As String
        Private myMax As String

        Public Property Value() As String
            Get
                Return myValue
            End Get
            Set(ByVal Value As String)
                myValue = Value
            End Set
        End Property

        Public Property DisplayType() As String
            Get
                Return myDisplayType
            End Get
            Set(ByVal Value As String)
                myDisplayType = Value
            End Set
        End Property

        Public Property KeyBoardType() As String
            Get
                Return myKeyBoardType
            End Get
            Set(ByVal Value As String)
                myKeyBoardType = Value
            End Set
        End Property

        Public Property Min() As String
            Get
                Return myMin
            End Get
            Set(ByVal Value As String)
                myMin = Value
            End Set
        End Property

        Public Property Max() As String
            Get
                Return myMax
            End Get
            Set(ByVal Value As String)
                myMax = Value
            End Set
        End Property

        ''' <summary>
        ''' Starts every field as an empty string rather than Nothing. Equals relies on this,
        ''' because it calls Equals on this instance's own strings.
        ''' </summary>
        Public Sub New()
            myValue = ""
            myDisplayType = ""
            myKeyBoardType = ""
            myMin = ""
            myMax = ""
        End Sub

        ''' <summary>
        ''' Builds a new instance field by field. Strings are immutable, so sharing them between the
        ''' original and the copy is harmless.
        ''' </summary>
        Public Function Copy() As CStringInputControl
            Dim myClone As New CStringInputControl
            With myClone
                .Value = Me.Value
                .DisplayType = Me.DisplayType
                .KeyBoardType = Me.KeyBoardType
                .Min = Me.Min
                .Max = Me.Max
            End With
            Return myClone
        End Function

        ''' <summary>
        ''' Compares the five strings one at a time with ordinal, case-sensitive String.Equals and
        ''' stops at the first mismatch, so "Abc" and "abc" differ. A Nothing argument, or a field
        ''' set to Nothing on this instance, raises NullReferenceException.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CStringInputControl) As Boolean
            With objInfo
                If Me.Value.Equals(.Value) = False Then Return False
                If Me.DisplayType.Equals(.DisplayType) = False Then Return False
                If Me.KeyBoardType.Equals(.KeyBoardType) = False Then Return False
                If Me.Min.Equals(.Min) = False Then Return False
                If Me.Max.Equals(.Max) = False Then Return False
            End With
            Return True
        End Function

    End Class
End Namespace
