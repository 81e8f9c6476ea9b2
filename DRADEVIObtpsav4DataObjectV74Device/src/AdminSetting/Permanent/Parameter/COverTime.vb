Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter
    ''' <summary>This class have Over Time information.</summary>
    Public Class COverTime

#Region "Member"
        ''' <summary>Enable</summary>
        Private myEnable As String = "False"
        ''' <summary>Password</summary>
        Private myPassword As String = ""
        ''' <summary>Password Enable</summary>
        Private myPasswordEnable As String = False

#End Region

#Region "Property Set/Get Area"
        ''' <summary>Enable</summary>
        Public Property Enable() As String
            Get
                ' Enable defaults to the literal "False". myPasswordEnable is initialised from
                ' Boolean False, which becomes the same text. Both are read through CBool below.
                Return Me.myEnable
            End Get
            Set(ByVal Value As String)
                Me.myEnable = Value
            End Set
        End Property
        ''' <summary>Password</summary>
        Public Property Password() As String
            Get
                Return Me.myPassword
            End Get
            Set(ByVal Value As String)
                Me.myPassword = Value
            End Set
        End Property
        ''' <summary>Password Enable</summary>
        Public Property PasswordEnable() As String
            Get
                Return Me.myPasswordEnable
            End Get
            Set(ByVal Value As String)
                Me.myPasswordEnable = Value
            End Set
        End Property

#End Region

#Region "Constructor and Destructor"
        ''' -----------------------------------------------------------------------------
        ''' <summary>
        '''     Constructor of COverTime class.</summary>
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
        Public Function Copy() As COverTime
            Dim wkInstance As New COverTime
            With wkInstance
                .Enable = Me.Enable
                ' Password is copied as a plain string, like the other members.
                .Password = Me.Password
                .PasswordEnable = Me.PasswordEnable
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
        Public Overloads Function Equals(ByVal objInfo As COverTime) As Boolean
            With objInfo
                ' objInfo and every member must not be Nothing. Comparison is ordinal, so "false"
                ' and "False" are unequal even though both read as False.
                If (Me.Enable.Equals(.Enable) = False) Then
                    Return (False)
                End If
                If (Me.Password.Equals(.Password) = False) Then
                    Return (False)
                End If
                If (Me.PasswordEnable.Equals(.PasswordEnable) = False) Then
                    Return (False)
                End If
            End With
            Return (True)
        End Function
#End Region

#Region "Property Set/Get Area for Serialize"
        ''' <summary>Enable</summary>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' CBool accepts "True" or "False" in any case and numeric text, where "0" is False
                ' and other numbers are True. Any other text throws InvalidCastException.
                Return CBool(Me.myEnable)
            End Get
            Set(ByVal Value As Boolean)
                ' The Boolean is converted to the text "True" or "False", so any earlier form such
                ' as "1" is replaced.
                Me.myEnable = Value
            End Set
        End Property

        ''' <summary>Password Enable</summary>
        <XmlIgnore()> _
        Public Property IsPasswordEnable() As Boolean
            Get
                ' This follows the same CBool rules as IsEnable, so non-Boolean, non-numeric text
                ' throws InvalidCastException.
                Return CBool(Me.myPasswordEnable)
            End Get
            Set(ByVal Value As Boolean)
                ' Stores "True" or "False" in place of whatever text was held.
                Me.myPasswordEnable = Value
            End Set
        End Property
#End Region

    End Class
End Namespace
