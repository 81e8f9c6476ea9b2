' Describes one device consumable: its name, type and color as strings, plus three nested objects
' for current level, start date and forecast end date. Copy rebuilds the record by copying the
' strings and calling each nested object's Copy. Equals checks the same six members in declaration
' order and returns False at the first mismatch.
Option Explicit On

Imports System.Xml.Serialization

Namespace AdminInfo.Comsumable
    <XmlType(Namespace:="DataObjectV53.Device.AdminInfo.Comsumable")> _
    Public Class CConsumable

#Region "Xml Field"
        Private myName As String = ""
        ''' <summary>
        ''' The nested objects start as new instances so that Copy and Equals, which call into them
        ''' without checks, work on an unpopulated record.
        ''' </summary>
        Private myCurrentLevel As New CConsumableCurrentLevel
        Private myStartDate As New CStartDate
        Private myEndForecast As New CEndForecast
        Private myType As String = ""
        Private myColor As String = ""
#End Region

#Region "Xml Property"
        Public Property Name() As String
            Set(ByVal Value As String)
                myName = Value
            End Set
            Get
                Return myName
            End Get
        End Property

        Public Property CurrentLevel() As CConsumableCurrentLevel
            Set(ByVal Value As CConsumableCurrentLevel)
                myCurrentLevel = Value
            End Set
            Get
                Return myCurrentLevel
            End Get
        End Property

        Public Property StartDate() As CStartDate
            Set(ByVal Value As CStartDate)
                myStartDate = Value
            End Set
            Get
                Return myStartDate
            End Get
        End Property

        Public Property EndForecast() As CEndForecast
            Set(ByVal Value As CEndForecast)
                myEndForecast = Value
            End Set
            Get
                Return myEndForecast
            End Get
        End Property

        Public Property Type() As String
            Set(ByVal Value As String)
                myType = Value
            End Set
            Get
                Return myType
            End Get
        End Property

        Public Property Color() As String
            Set(ByVal Value As String)
                myColor = Value
            End Set
            Get
                Return myColor
            End Get
        End Property
#End Region

        ''' <summary>
        ''' Strings are immutable, so sharing their references is enough. Only the three nested
        ''' objects need their own Copy, each of which returns a new instance, so the result does
        ''' not share nested objects with this record.
        ''' </summary>
        Public Function Copy() As CConsumable

            Dim info As New CConsumable
            With info
                .Name = Me.Name
                .CurrentLevel = Me.CurrentLevel.Copy
                .StartDate = Me.StartDate.Copy
                .EndForecast = Me.EndForecast.Copy
                .Type = Me.Type
                .Color = Me.Color
            End With
            Return info
        End Function

        ''' <summary>
        ''' objInfo must not be Nothing. Name, Type and Color compare case-sensitively, so "Black"
        ''' and "black" count as different consumables; the nested members use their own Equals.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CConsumable) As Boolean

            With objInfo

                If Me.Name.Equals(.Name) = False Then
                    Return False
                End If
                If Me.CurrentLevel.Equals(.CurrentLevel) = False Then
                    Return False
                End If
                If Me.StartDate.Equals(.StartDate) = False Then
                    Return False
                End If
                If Me.EndForecast.Equals(.EndForecast) = False Then
                    Return False
                End If
                If Me.Type.Equals(.Type) = False Then
                    Return False
                End If
                If Me.Color.Equals(.Color) = False Then
                    Return False
                End If

            End With
            Return True
        End Function
    End Class

End Namespace
