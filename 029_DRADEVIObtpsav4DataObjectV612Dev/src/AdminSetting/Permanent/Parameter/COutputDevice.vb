' Defines four small settings holders. Three profile classes each carry only a ProfileID string
' that starts as "", and a time setting keeps Hour and Minute as strings that start as "0". Each
' class pairs a Copy, which builds a new instance with the same field values, with an Equals that
' compares those strings field by field.
Option Explicit On 
Option Strict On

Namespace AdminSetting.Permanent.Parameter
    Public Class COutputGraphicProfile

        Private myProfileID As String = ""

        Property ProfileID() As String
            Get
                Return myProfileID
            End Get
            Set(ByVal Value As String)
                myProfileID = Value
            End Set
        End Property

        Public Function Copy() As COutputGraphicProfile
            Dim objCopy As New COutputGraphicProfile

            With objCopy
                ' Strings are immutable, so handing the same string to the copy still leaves the
                ' two objects independent.
                .ProfileID = Me.ProfileID
            End With

            Copy = objCopy
        End Function

        Public Function Equals(ByVal objInfo As COutputGraphicProfile) As Boolean
            With objInfo
                ' Ordinal, case-sensitive comparison. objInfo and this ProfileID must not be
                ' Nothing, or a NullReferenceException is thrown.
                If Me.ProfileID.Equals(.ProfileID) = False Then Return False
            End With

            Return True
        End Function
    End Class

    Public Class COutputPhotoProfile

        Private myProfileID As String = ""

        Property ProfileID() As String
            Get
                Return myProfileID
            End Get
            Set(ByVal Value As String)
                myProfileID = Value
            End Set
        End Property

        Public Function Copy() As COutputPhotoProfile
            Dim objCopy As New COutputPhotoProfile

            With objCopy
                .ProfileID = Me.ProfileID
            End With

            Copy = objCopy
        End Function

        Public Function Equals(ByVal objInfo As COutputPhotoProfile) As Boolean
            With objInfo
                ' Same rule as for the graphic profile: ordinal and case-sensitive, with neither
                ' side allowed to be Nothing.
                If Me.ProfileID.Equals(.ProfileID) = False Then Return False
            End With

            Return True
        End Function
    End Class

    Public Class COutputTextProfile

        Private myProfileID As String = ""

        Property ProfileID() As String
            Get
                Return myProfileID
            End Get
            Set(ByVal Value As String)
                myProfileID = Value
            End Set
        End Property

        Public Function Copy() As COutputTextProfile
            Dim objCopy As New COutputTextProfile

            With objCopy
                .ProfileID = Me.ProfileID
            End With

            Copy = objCopy
        End Function

        Public Function Equals(ByVal objInfo As COutputTextProfile) As Boolean
            With objInfo
                ' Exact text match, so "A1" and "a1" count as different IDs.
                If Me.ProfileID.Equals(.ProfileID) = False Then Return False
            End With

            Return True
        End Function
    End Class

    Public Class COutputTimeSetting

        ''' <summary>
        ''' Held as text with no range check, so any string is accepted. A new instance starts at
        ''' "0".
        ''' </summary>
        Private myHour As String = "0"

        Property Hour() As String
            Get
                Return myHour
            End Get
            Set(ByVal Value As String)
                myHour = Value
            End Set
        End Property

        ''' <summary>
        ''' Also text with no range check, starting at "0", so a new setting reads as hour "0",
        ''' minute "0".
        ''' </summary>
        Private myMinute As String = "0"

        Property Minute() As String
            Get
                Return myMinute
            End Get
            Set(ByVal Value As String)
                myMinute = Value
            End Set
        End Property

        ''' <summary>
        ''' Both values are immutable strings, so copying the references gives an independent
        ''' setting.
        ''' </summary>
        Public Function Copy() As COutputTimeSetting
            Dim objCopy As New COutputTimeSetting

            With objCopy
                .Hour = Me.Hour
                .Minute = Me.Minute
            End With

            Copy = objCopy
        End Function

        Public Function Equals(ByVal objInfo As COutputTimeSetting) As Boolean
            With objInfo
                ' Compared as text, not as numbers: Hour "0" and "00" are unequal, and so are "9"
                ' and " 9".
                If Me.Hour.Equals(.Hour) = False Then Return False
                ' Minute follows the same text rule, and the method returns False at the first
                ' field that differs.
                If Me.Minute.Equals(.Minute) = False Then Return False
            End With

            Return True
        End Function
    End Class
End Namespace
