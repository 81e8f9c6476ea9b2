' Holds one calendar date as three text fields, plus an enable flag stored as the text "True" or
' "False". Copy and Equals work field by field on the text. IsEnable gives a Boolean view of the
' same flag, and XML serialization skips it, so only the Enable text is written or read.
Imports System.Collections
Imports DRADEVIO.bt.psa.v3.DataObjectV30B.Device.Common

Namespace AdminSetting.Permanent.Parameter
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV30B.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CWorkingDay
        '---------------------------------------------------------------------------------
        ' Constructor
        '---------------------------------------------------------------------------------
        Public Sub New()
            ' Each date part defaults to "0" and the flag to "False", so a new instance reads as
            ' disabled and IsEnable can convert it.
            myYear = "0"
            myMonth = "0"
            myDay = "0"
            myEnable = "False"
        End Sub
        ''' <summary>
        ''' All four fields are strings, so the copy shares no mutable state with this instance.
        ''' </summary>
        Public Function Copy() As CWorkingDay
            Dim cln As New CWorkingDay
            With cln
                .Year = Me.Year
                .Month = Me.Month
                .Day = Me.Day
                .Enable = Me.Enable
            End With
            Return cln
        End Function
        ''' <summary>
        ''' Compares the stored text ordinally, so a Month of "3" does not equal "03" even though
        ''' both name the same month. The argument must not be Nothing.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CWorkingDay) As Boolean
            With objInfo
                If Me.Year.Equals(objInfo.Year) = False Then Return False
                If Me.Month.Equals(objInfo.Month) = False Then Return False
                If Me.Day.Equals(objInfo.Day) = False Then Return False
                If Me.Enable.Equals(objInfo.Enable) = False Then Return False
            End With
            Return True
        End Function

        '---------------------------------------------------------------------------------
        ' Command, Parameter
        '---------------------------------------------------------------------------------
        Private myYear As String
        Private myMonth As String
        Private myDay As String
        Private myEnable As String

        Public Property Year() As String
            Get
                Return myYear
            End Get
            Set(ByVal Value As String)
                myYear = Value
            End Set
        End Property
        Public Property Month() As String
            Get
                Return myMonth
            End Get
            Set(ByVal Value As String)
                myMonth = Value
            End Set
        End Property
        Public Property Day() As String
            Get
                Return myDay
            End Get
            Set(ByVal Value As String)
                myDay = Value
            End Set
        End Property
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property
        ''' <summary>
        ''' Excluded from XML so that the flag is serialized once, through Enable.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' Converts the text with Visual Basic rules: "True" and "False" in any letter case
                ' work, while text such as "" throws InvalidCastException.
                Return CType(myEnable, Boolean)
            End Get
            Set(ByVal Value As Boolean)
                ' Assigning a Boolean to the String field stores "True" or "False", so setting
                ' IsEnable to True makes Enable read "True".
                myEnable = Value
            End Set
        End Property
    End Class
End Namespace
