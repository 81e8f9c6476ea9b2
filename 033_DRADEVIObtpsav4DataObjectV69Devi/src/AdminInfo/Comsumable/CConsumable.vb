' Describes a consumable with three strings (name, type and colour) and three nested objects:
' current level, start date and forecast end date. Copy copies the strings and calls Copy on each
' nested object, so the new instance shares no nested object with the original. Equals checks the
' same six members in order, using the nested classes' own typed Equals.
Imports System.Xml.Serialization

Namespace AdminInfo.Comsumable
    ''' <summary>
    ''' Consumable information
    ''' </summary>
    <XmlType(Namespace:="DataObjectV69.Device.AdminInfo.Comsumable")> _
    Public Class CConsumable
        Private myName As String = ""
        Public Property Name() As String
            Get
                Return myName
            End Get
            Set(ByVal value As String)
                myName = value
            End Set
        End Property

        ''' <summary>
        ''' The nested objects are created eagerly so that Copy and Equals can call through them
        ''' without null checks. Assigning Nothing to any of them makes both methods throw.
        ''' </summary>
        Private myCurrentLevel As New CConsumableCurrentLevel()
        Public Property CurrentLevel() As CConsumableCurrentLevel
            Get
                Return myCurrentLevel
            End Get
            Set(ByVal value As CConsumableCurrentLevel)
                myCurrentLevel = value
            End Set
        End Property

        Private myStartDate As New CStartDate()
        Public Property StartDate() As CStartDate
            Get
                Return myStartDate
            End Get
            Set(ByVal value As CStartDate)
                myStartDate = value
            End Set
        End Property

        Private myEndForecast As New CEndForecast()
        Public Property EndForecast() As CEndForecast
            Get
                Return myEndForecast
            End Get
            Set(ByVal value As CEndForecast)
                myEndForecast = value
            End Set
        End Property

        Private myType As String = ""
        ''' <summary>
        ''' The brackets let the reserved word Type serve as the property name.
        ''' </summary>
        Public Property [Type]() As String
            Get
                Return myType
            End Get
            Set(ByVal value As String)
                myType = value
            End Set
        End Property

        Private myColor As String = ""
        Public Property Color() As String
            Get
                Return myColor
            End Get
            Set(ByVal value As String)
                myColor = value
            End Set
        End Property

        Public Sub New()

        End Sub

        Public Function Copy() As CConsumable
            Dim retObj As New CConsumable()
            With retObj
                .Name = Me.Name
                ' The nested Copy is used instead of sharing the reference. Otherwise, changing
                ' the copy's level fields would also change the original.
                .CurrentLevel = Me.CurrentLevel.Copy()
                .StartDate = Me.StartDate.Copy()
                .EndForecast = Me.EndForecast.Copy()
                .Type = Me.Type
                .Color = Me.Color
            End With
            Return retObj
        End Function

        ''' <summary>
        ''' objInfo and all its members must not be Nothing. The first differing member returns
        ''' False.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CConsumable) As Boolean
            With objInfo
                If Not Me.Name.Equals(.Name) Then Return False
                If Not Me.CurrentLevel.Equals(.CurrentLevel) Then Return False
                If Not Me.StartDate.Equals(.StartDate) Then Return False
                If Not Me.EndForecast.Equals(.EndForecast) Then Return False
                If Not Me.Type.Equals(.Type) Then Return False
                If Not Me.Color.Equals(.Color) Then Return False
            End With
            Return True
        End Function
    End Class
End Namespace
