Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter
    ''' <summary>This class have Output Time Setting information.</summary>
    Public Class COutputTimeSetting

#Region "Member"
        ''' <summary>Hour</summary>
        Private myHour As String = "0"
        ''' <summary>Minute</summary>
        Private myMinute As String = "0"
#End Region

#Region "Property Set/Get Area"
        ''' <summary>Hour</summary>
        Public Property Hour() As String
            Get
                ' Hour and Minute are held as text with default "0". The setters do no range or
                ' numeric check.
                Return Me.myHour
            End Get
            Set(ByVal Value As String)
                Me.myHour = Value
            End Set
        End Property
        ''' <summary>Minute</summary>
        Public Property Minute() As String
            Get
                Return Me.myMinute
            End Get
            Set(ByVal Value As String)
                Me.myMinute = Value
            End Set
        End Property

#End Region

#Region "Constructor and Destructor"
        ''' -----------------------------------------------------------------------------
        ''' <summary>
        '''     Constructor of COutputTimeSetting class.</summary>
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
        Public Function Copy() As COutputTimeSetting
            ' Both members are strings, so direct assignment is enough.
            Dim wkInstance As New COutputTimeSetting
            With wkInstance
                .Hour = Me.Hour
                .Minute = Me.Minute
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
        ''' -----------------------------------------------------------------------------
        Public Overloads Function Equals(ByVal objInfo As COutputTimeSetting) As Boolean
            With objInfo
                ' Values are compared as text, so Hour "5" and Hour "05" are unequal although they
                ' name the same hour. objInfo must not be Nothing.
                If (Me.Hour.Equals(.Hour) = False) Then
                    Return (False)
                End If
                If (Me.Minute.Equals(.Minute) = False) Then
                    Return (False)
                End If
            End With

            Return (True)
        End Function
#End Region

    End Class

End Namespace
