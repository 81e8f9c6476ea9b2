' Describes one consumable as name, type and color strings plus three nested objects: a current
' level, a start date and an end forecast. Copy builds a new instance and calls Copy on each
' nested object, so the copy shares no mutable object with the source. Equals checks the six parts
' in declaration order and hands the nested ones to their own typed Equals.
Imports System.Xml.Serialization

Namespace AdminInfo.Comsumable
    <XmlType(Namespace:="DataObjectV70.Device.AdminInfo.Comsumable")> _
    Public Class CConsumable

#Region " Field "
        Private myName As String = ""
        ''' <summary>
        ''' The nested objects are created up front so Copy and Equals can call into them on a fresh
        ''' instance; assigning Nothing through a setter makes those calls throw.
        ''' </summary>
        Private myCurrentLevel As New CConsumableCurrentLevel()
        Private myStartDate As New CStartDate()
        Private myEndForecast As New CEndForecast()
        Private myType As String = ""
        Private myColor As String = ""
#End Region

#Region " Prop "
        Public Property Name() As String
            Get
                Return myName
            End Get
            Set(ByVal Value As String)
                myName = Value
            End Set
        End Property

        Public Property CurrentLevel() As CConsumableCurrentLevel
            Get
                Return myCurrentLevel
            End Get
            Set(ByVal Value As CConsumableCurrentLevel)
                myCurrentLevel = Value
            End Set
        End Property

        Public Property StartDate() As CStartDate
            Get
                Return myStartDate
            End Get
            Set(ByVal Value As CStartDate)
                myStartDate = Value
            End Set
        End Property

        Public Property EndForecast() As CEndForecast
            Get
                Return myEndForecast
            End Get
            Set(ByVal Value As CEndForecast)
                myEndForecast = Value
            End Set
        End Property

        Public Property Type() As String
            Get
                Return myType
            End Get
            Set(ByVal Value As String)
                myType = Value
            End Set
        End Property

        Public Property Color() As String
            Get
                Return myColor
            End Get
            Set(ByVal Value As String)
                myColor = Value
            End Set
        End Property
#End Region

#Region " Method "
        Public Function Copy() As CConsumable
            Dim objResult As CConsumable = New CConsumable()
            objResult.Name = Me.Name
            ' Nested objects are copied, not shared. Assigning Me.CurrentLevel directly would let
            ' later edits to the copy's level show up in the original.
            objResult.CurrentLevel = Me.CurrentLevel.Copy()
            objResult.StartDate = Me.StartDate.Copy()
            objResult.EndForecast = Me.EndForecast.Copy()
            objResult.Type = Me.Type
            objResult.Color = Me.Color

            Return objResult
        End Function
        Public Overloads Function Equals(ByVal objInfo As CConsumable) As Boolean
            ' objInfo must not be Nothing. The string parts are compared by exact, case-sensitive
            ' text, and the nested parts through the Equals of CConsumableCurrentLevel, CStartDate
            ' and CEndForecast, which compare their own strings the same way.
            With objInfo
                If Me.Name.Equals(.Name) = False Then
                    Return False
                End If
                ' The argument is typed, so this calls the Overloads Equals of
                ' CConsumableCurrentLevel rather than Object.Equals, which would compare
                ' references.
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

#End Region

    End Class
End Namespace
