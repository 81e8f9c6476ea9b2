' Holds a text input's value together with its display type, keyboard type and minimum and maximum
' settings, all as strings. Copy duplicates them into a new instance, and Equals requires all five
' to match as exact text.
Imports System.Xml.Serialization


Namespace UserAuth.Parameter
    <XmlType(Namespace:="DataObjectV612.Device.UserAuth.Parameter")> _
    Public Class CStringInputControl

#Region "Fields"
        Private myValue As String
        Private myDisplayType As String
        Private myKeyBoardType As String
        ''' <summary>
        ''' Min and Max are plain strings. No code here parses them or checks Value against them.
        ''' </summary>
        Private myMin As String
        Private myMax As String
#End Region

#Region "Constructors"
        Public Sub New()
            myValue = ""
            myDisplayType = ""
            myKeyBoardType = ""
            myMin = ""
            myMax = ""
        End Sub
#End Region

#Region "Properties"
        Public Property Value() As String
            Get
                Return myValue
            End Get
            Set(ByVal value As String)
                myValue = value
            End Set
        End Property

        Public Property DisplayType() As String
            Get
                Return myDisplayType
            End Get
            Set(ByVal value As String)
                myDisplayType = value
            End Set
        End Property

        Public Property KeyBoardType() As String
            Get
                Return myKeyBoardType
            End Get
            Set(ByVal value As String)
                myKeyBoardType = value
            End Set
        End Property

        Public Property Min() As String
            Get
                Return myMin
            End Get
            Set(ByVal value As String)
                myMin = value
            End Set
        End Property

        Public Property Max() As String
            Get
                Return myMax
            End Get
            Set(ByVal value As String)
                myMax = value
            End Set
        End Property
#End Region

#Region "Methods"

        ''' <summary>
        ''' Copying the five string references gives an independent instance because strings are
        ''' immutable.
        ''' </summary>
        Public Function Copy() As CStringInputControl
            Dim target As New CStringInputControl()

            With target
                .Value = Me.Value
                .DisplayType = Me.DisplayType
                .KeyBoardType = Me.KeyBoardType
                .Min = Me.Min
                .Max = Me.Max
            End With

            Return target
        End Function

        ''' <summary>
        ''' The comparison is on text, so a Max of "8" and one of "08" differ even though they name
        ''' the same number. objInfo must not be Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CStringInputControl) As Boolean
            With objInfo
                If Me.Value.Equals(.Value) = False Then
                    Return False
                End If
                If Me.DisplayType.Equals(.DisplayType) = False Then
                    Return False
                End If
                If Me.KeyBoardType.Equals(.KeyBoardType) = False Then
                    Return False
                End If
                If Me.Min.Equals(.Min) = False Then
                    Return False
                End If
                If Me.Max.Equals(.Max) = False Then
                    Return False
                End If
            End With

            Return True
        End Function

#End Region

    End Class

End Namespace
