' Describes one consumable of a device: its name, type and color as strings, plus three nested
' objects for the current level, the start date and the forecast end date. Every field is
' initialised at construction, with strings set to empty and nested objects set to new instances,
' so Copy and Equals can walk the whole tree at once. Both methods delegate to the nested classes'
' own Copy and Equals, so a change in those classes changes the behaviour here too.
Option Strict On
Imports System.Xml.Serialization
Namespace AdminInfo.Comsumable


    ''' <summary>
    ''' 消耗品情報定義
    ''' </summary>
    ''' <remarks></remarks>
    ''' <history>
    ''' 2017/08/19 DataObjectV64s new 
    ''' </history>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV64s.Device.AdminInfo.Comsumable")> _
    Public Class CConsumable

        Private myName As String = ""
        Public Property Name As String
            Get
                Return Me.myName
            End Get
            Set(ByVal value As String)
                Me.myName = value
            End Set
        End Property

        ''' <summary>
        ''' Created eagerly so the property holds an instance after construction. Copy and Equals
        ''' call into it without checking, so it must still hold one whenever they run.
        ''' </summary>
        Private myCurrentLevel As CConsumableCurrentLevel = New CConsumableCurrentLevel()
        Public Property CurrentLevel As CConsumableCurrentLevel
            Get
                Return Me.myCurrentLevel
            End Get
            Set(ByVal value As CConsumableCurrentLevel)
                Me.myCurrentLevel = value
            End Set
        End Property

        Private myStartDate As CStartDate = New CStartDate()
        Public Property StartDate As CStartDate
            Get
                Return Me.myStartDate
            End Get
            Set(ByVal value As CStartDate)
                Me.myStartDate = value
            End Set
        End Property

        Private myEndForecast As CEndForecast = New CEndForecast()
        Public Property EndForecast As CEndForecast
            Get
                Return Me.myEndForecast
            End Get
            Set(ByVal value As CEndForecast)
                Me.myEndForecast = value
            End Set
        End Property

        Private myType As String = ""
        Public Property Type As String
            Get
                Return Me.myType
            End Get
            Set(ByVal value As String)
                Me.myType = value
            End Set
        End Property

        Private myColor As String = ""
        Public Property Color As String
            Get
                Return Me.myColor
            End Get
            Set(ByVal value As String)
                Me.myColor = value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        ''' <history>
        ''' 2017/08/19 new
        ''' </history>
        Public Sub New()

        End Sub

        ''' <summary>
        ''' コピー
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' <history>
        ''' 2017/08/19 new
        ''' </history>
        Public Function Copy() As CConsumable
            Dim wNewInstance As New CConsumable()
            With wNewInstance
                .Name = Me.Name
                ' Copying each nested object through its own Copy gives a deep copy. Assigning
                ' Me.CurrentLevel directly would leave both consumables sharing one level object,
                ' and editing LevelPer on the copy would then also change the original.
                .CurrentLevel = Me.CurrentLevel.Copy
                .StartDate = Me.StartDate.Copy
                .EndForecast = Me.EndForecast.Copy
                .Type = Me.Type
                .Color = Me.Color
            End With
            Return wNewInstance
        End Function

        ''' <summary>
        ''' 同一判定
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' <history>
        ''' 2017/08/19 new
        ''' </history>
        Public Overloads Function Equals(ByVal objInfo As CConsumable) As Boolean
            ' The argument must be an instance, since the With block reads its members directly.
            ' Checks run in field order and stop at the first difference.
            With objInfo
                If Me.Name.Equals(.Name) = False Then
                    Return False
                End If

                ' Because CurrentLevel is typed as CConsumableCurrentLevel, this call binds to
                ' that class's field-by-field Equals overload rather than to reference equality.
                ' Two separate level objects with the same LevelPer and LevelState therefore count
                ' as equal.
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
