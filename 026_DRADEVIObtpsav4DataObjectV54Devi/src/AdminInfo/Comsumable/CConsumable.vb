' Describes one consumable as name, type and colour strings plus three nested objects: a current
' level, a start date and a forecast end date. The constructor creates each nested object, so Copy
' and Equals can call into them on a new instance. Copy duplicates the strings by assignment and
' the nested parts through their own Copy methods, so the nested objects in the copy can be edited
' without touching the source. Equals compares the name, then the three nested parts through their
' Equals, then type and colour, and returns False at the first difference.
Imports System.Xml.Serialization

Namespace AdminInfo.Comsumable

    ''' <summary>
    ''' Column Consumable
    ''' </summary>
    <XmlTypeAttribute(NameSpace:="DataObjectV54.Device.AdminInfo.Comsumable")> _
    Public Class CConsumable

#Region "Field"

        Private myName As String
        ''' <summary>
        ''' These nested objects are held by reference, so code that reads CurrentLevel, StartDate
        ''' or EndForecast and edits it changes this consumable directly; call Copy to get a
        ''' detached version.
        ''' </summary>
        Private myCurrentLevel As CConsumableCurrentLevel
        Private myStartDate As CStartDate
        Private myEndForecast As CEndForecast
        Private myType As String
        Private myColor As String

#End Region

#Region "Properties"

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

#Region "Constructor"

        Public Sub New()
            myName = ""
            ' Creating the nested objects here, instead of leaving them Nothing, is what lets Copy
            ' call Me.CurrentLevel.Copy() and Equals call Me.CurrentLevel.Equals on a fresh or
            ' deserialized instance.
            myCurrentLevel = New CConsumableCurrentLevel
            myStartDate = New CStartDate
            myEndForecast = New CEndForecast
            myType = ""
            myColor = ""
        End Sub

#End Region

#Region "Methods"

        ''' <summary>
        ''' Copy Method
        ''' </summary>
        Public Function Copy() As CConsumable

            Dim objInfo As New CConsumable
            With objInfo
                .Name = Me.Name
                ' The nested values go through their own Copy, so the result does not share the
                ' level or date objects with this instance.
                .CurrentLevel = Me.CurrentLevel.Copy()
                .StartDate = Me.StartDate.Copy
                .EndForecast = Me.EndForecast.Copy()
                .Type = Me.Type
                .Color = Me.Color
            End With
            Return objInfo

        End Function

        ''' <summary>
        ''' Equals Method
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CConsumable) As Boolean
            ' The checks run in this order: Name, CurrentLevel, StartDate, EndForecast, Type and
            ' Color. The nested checks use each part's typed Equals, which compares its strings
            ' field by field.
            With objInfo
                If Not Me.Name.Equals(.Name) Then
                    Return False
                End If

                ' Levels of "50" and "050" count as different here, because
                ' CConsumableCurrentLevel compares LevelPer as text.
                If Not Me.CurrentLevel.Equals(.CurrentLevel) Then
                    Return False
                End If

                If Not Me.StartDate.Equals(.StartDate) Then
                    Return False
                End If

                If Not Me.EndForecast.Equals(.EndForecast) Then
                    Return False
                End If

                If Not Me.Type.Equals(.Type) Then
                    Return False
                End If

                If Not Me.Color.Equals(.Color) Then
                    Return False
                End If
            End With

            Return True
        End Function

#End Region


    End Class


End Namespace
