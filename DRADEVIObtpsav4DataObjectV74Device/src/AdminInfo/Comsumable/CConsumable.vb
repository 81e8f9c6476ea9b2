' Describes one consumable item: name, type and color text, a current-level object, and start-date
' and end-forecast objects. The constructor gives every member a non-Nothing value. Copy rebuilds
' the item through each nested object's own Copy. Equals compares all six members in the same
' order and stops at the first difference.
Imports System.Xml.Serialization

Namespace AdminInfo.Comsumable
    <XmlType(Namespace:="DataObjectV74.Device.AdminInfo.Comsumable")> _
    Public Class CConsumable
        ' Member Variables
        Private myName As String
        Private myCurrentLevel As CConsumableCurrentLevel
        Private myStartDate As CStartDate
        Private myEndForecast As CEndForecast
        Private myType As String
        Private myColor As String

        ' Properties
        ' Property
        Public Property Name() As String
            Get
                Return myName
            End Get
            Set(ByVal value As String)
                myName = value
            End Set
        End Property

        Public Property CurrentLevel() As CConsumableCurrentLevel
            Get
                Return myCurrentLevel
            End Get
            Set(ByVal value As CConsumableCurrentLevel)
                myCurrentLevel = value
            End Set
        End Property

        Public Property StartDate() As CStartDate
            Get
                Return myStartDate
            End Get
            Set(ByVal value As CStartDate)
                myStartDate = value
            End Set
        End Property

        Public Property EndForecast() As CEndForecast
            Get
                Return myEndForecast
            End Get
            Set(ByVal value As CEndForecast)
                myEndForecast = value
            End Set
        End Property

        Public Property Type() As String
            Get
                Return myType
            End Get
            Set(ByVal value As String)
                myType = value
            End Set
        End Property

        Public Property Color() As String
            Get
                Return myColor
            End Get
            Set(ByVal value As String)
                myColor = value
            End Set
        End Property

        ''' <summary>
        ''' Nested objects are created here so that Copy and Equals can call into them right away.
        ''' XML deserialization runs this constructor first, so elements absent from the input keep
        ''' these defaults.
        ''' </summary>
        Public Sub New()
            myName = ""
            myCurrentLevel = New CConsumableCurrentLevel()
            myStartDate = New CStartDate()
            myEndForecast = New CEndForecast()
            myType = ""
            myColor = ""
        End Sub

        ''' <summary>
        ''' Strings are shared by reference, which is harmless because they are immutable.
        ''' CurrentLevel, StartDate and EndForecast are replaced by what their Copy methods return,
        ''' so the copy does not hold this item's nested instances.
        ''' </summary>
        Public Function Copy() As CConsumable
            Dim _obj As CConsumable = New CConsumable
            With Me
                _obj.Name = .Name
                _obj.CurrentLevel = .CurrentLevel.Copy
                _obj.StartDate = .StartDate.Copy
                _obj.EndForecast = .EndForecast.Copy
                _obj.Type = .Type
                _obj.Color = .Color
            End With

            Return _obj
        End Function

        Public Function Equals(ByVal objInfo As CConsumable) As Boolean
            ' Name, Type and Color use ordinal, case-sensitive String.Equals, so a Color of
            ' "Black" and one of "black" differ. The three nested members defer to their own
            ' Equals. A Nothing argument, or a member set to Nothing, raises
            ' NullReferenceException.
            With objInfo
                If Me.Name.Equals(.Name) = False Then Return False
                If Me.CurrentLevel.Equals(.CurrentLevel) = False Then Return False
                If Me.StartDate.Equals(.StartDate) = False Then Return False
                If Me.EndForecast.Equals(.EndForecast) = False Then Return False
                If Me.Type.Equals(.Type) = False Then Return False
                If Me.Color.Equals(.Color) = False Then Return False
            End With
            Return True
        End Function
    End Class
End Namespace
