' Holds one calendar day of a working-day list as text year, month and day parts plus an enable
' flag, all serialized as strings. IsEnable offers a Boolean view of the flag that is left out of
' XML, and Copy and Equals let callers snapshot a day and later compare it.
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter

    ''' <summary>
    ''' WorkingDay class
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(Namespace:="DataObjectV74.Device.AdminSetting.Permanent.Parameter")>
    Public Class CWorkingDay
        Private myYear As String
        Private myMonth As String
        Private myDay As String
        Private myEnable As String
        ''' <summary>
        ''' year property
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Year As String
            Get
                Return myYear
            End Get
            Set(ByVal value As String)
                myYear = value
            End Set
        End Property
        ''' <summary>
        ''' month property
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Month As String
            Get
                Return myMonth
            End Get
            Set(ByVal value As String)
                myMonth = value
            End Set
        End Property
        ''' <summary>
        ''' day property
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Day As String
            Get
                Return myDay
            End Get
            Set(ByVal value As String)
                myDay = value
            End Set
        End Property
        ''' <summary>
        ''' enable
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Enable As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property
        Public Sub New()
            ' Every field starts as non-Nothing text, which Equals depends on because it calls
            ' Equals on each string without a check.
            myYear = "0"
            myMonth = "0"
            myDay = "0"
            myEnable = "False"
        End Sub
        Public Function Copy() As CWorkingDay
            Dim objNewInstance As New CWorkingDay()
            With objNewInstance
                ' All four fields are copied as raw text, including the enable flag, so the copy
                ' serializes exactly like the source.
                .Year = Me.Year
                .Month = Me.Month
                .Day = Me.Day
                .Enable = Me.Enable
            End With
            Return objNewInstance
        End Function
        Public Overloads Function Equals(ByVal objInfo As CWorkingDay) As Boolean
            Dim objTarget As CWorkingDay = objInfo
            ' objInfo must not be Nothing. Year, month and day are compared as exact text, so a
            ' month of "3" and one of "03" differ, while the enable flag is compared by its
            ' Boolean value.
            If Not Me.Year.Equals(objTarget.Year) Then
                Return False
            End If
            If Not Me.Month.Equals(objTarget.Month) Then
                Return False
            End If
            If Not Me.Day.Equals(objTarget.Day) Then
                Return False
            End If
            If Not Me.IsEnable.Equals(objTarget.IsEnable) Then
                Return False
            End If
            objTarget = Nothing
            Return True
        End Function
        <XmlIgnoreAttribute()>
        Public Property IsEnable As Boolean
            Get
                ' Converts the stored text implicitly: "True" or "False" in any letter case works,
                ' and other text throws InvalidCastException.
                Return (myEnable)
            End Get
            Set(ByVal value As Boolean)
                ' Writes the Boolean back as the text "True" or "False".
                myEnable = value
            End Set
        End Property
    End Class

End Namespace
