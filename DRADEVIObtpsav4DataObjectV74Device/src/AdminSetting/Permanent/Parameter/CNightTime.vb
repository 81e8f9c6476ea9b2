Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter
    ''' <summary>This class have Night Time Information.</summary>
    Public Class CNightTime

#Region "Member"
        ''' <summary>Print On</summary>
        Private myPrintOn As String = ""
        ''' <summary>Start Time</summary>
        Private myStartTime As New Common.CCommonTimeAccessValue()
        ''' <summary>End Time</summary>
        Private myEndTime As New Common.CCommonTimeAccessValue()
#End Region

#Region "Property Set/Get Area"
        ''' <summary>Print On</summary>
        Public Property PrintOn() As String
            Get
                ' Members here are strings or time objects with no checks in the setters. Any
                ' value, including Nothing, is stored as given.
                Return Me.myPrintOn
            End Get
            Set(ByVal Value As String)
                Me.myPrintOn = Value
            End Set
        End Property

        ''' <summary>Start Time</summary>
        Public Property StartTime() As Common.CCommonTimeAccessValue
            Get
                Return Me.myStartTime
            End Get
            Set(ByVal Value As Common.CCommonTimeAccessValue)
                Me.myStartTime = Value
            End Set
        End Property

        ''' <summary>End Time</summary>
        Public Property EndTime() As Common.CCommonTimeAccessValue
            Get
                Return Me.myEndTime
            End Get
            Set(ByVal Value As Common.CCommonTimeAccessValue)
                Me.myEndTime = Value
            End Set
        End Property
#End Region

#Region "Constructor and Destructor"
        ''' -----------------------------------------------------------------------------
        ''' <summary>
        '''     Constructor of CNightTime class.</summary>
        ''' -----------------------------------------------------------------------------
        Public Sub New()

        End Sub
#End Region

#Region "Method"
        ''' -----------------------------------------------------------------------------
        ''' <summary>
        '''     Create copy of instance.</summary>
        ''' <returns>
        '''     Copy of instance.</returns>
        ''' -----------------------------------------------------------------------------
        Public Function Copy() As CNightTime
            ' Each time value goes through its own Copy rather than reusing the reference held
            ' here. PrintOn is a string and is assigned directly.
            Dim wkInstance As New CNightTime
            With wkInstance
                .PrintOn = Me.PrintOn
                .StartTime = Me.StartTime.Copy()
                .EndTime = Me.EndTime.Copy()
            End With
            Return (wkInstance)
        End Function

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        '''     Compare self and input value.</summary>
        ''' <param name="objInfo">
        '''     Target to compare.</param>
        ''' <returns>
        '''     Result of Compare. Same data: True, Other: False</returns>
        ''' <remarks>
        ''' </remarks>
        ''' -----------------------------------------------------------------------------
        Public Overloads Function Equals(ByVal objInfo As CNightTime) As Boolean
            ' objInfo, PrintOn and both time values must not be Nothing, because Equals is called
            ' on them directly. This adds a typed overload and leaves Object.Equals unchanged, so
            ' code that uses Object still compares by reference.
            With objInfo
                ' String Equals is ordinal and case-sensitive, so values differing only in case
                ' are unequal.
                If (Me.PrintOn.Equals(.PrintOn) = False) Then
                    Return (False)
                End If
                ' The time values are compared through CCommonTimeAccessValue's own Equals.
                ' Checking stops at the first difference.
                If (Me.StartTime.Equals(.StartTime) = False) Then
                    Return (False)
                End If
                If (Me.EndTime.Equals(.EndTime) = False) Then
                    Return (False)
                End If
            End With

            Return (True)
        End Function
#End Region

    End Class

End Namespace
