' Holds an overtime setting as three strings: an enable flag, a password and a password-enable
' flag, with both flags starting as "False". Copy and Equals work field by field on the strings.
' IsEnable and IsPasswordEnable give Boolean views of the flags, converting on each access, and
' are left out of XML serialization.
Option Strict On
Option Explicit On

Namespace AdminSetting.Permanent.Parameter
    <Global.System.Xml.Serialization.XmlType(Namespace:="DataObjectV23.Device.AdminSetting.Permanent.Parameter")> _
    Public Class COverTime

#Region "Constructor"
        Public Sub New()

        End Sub
#End Region

#Region "Property"
        ''' <summary>
        ''' "False" and CStr(False) are the same string, so both flags start in a form the Boolean
        ''' views can parse.
        ''' </summary>
        Private myEnable As String = "False"
        ''' <summary>
        ''' The password takes part in Equals, so two settings that differ only by password are not
        ''' equal.
        ''' </summary>
        Private myPassword As String = ""
        Private myPasswordEnable As String = CStr(False)

        ''' <summary>Enable</summary>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property
        ''' <summary>Password</summary>
        Public Property Password() As String
            Get
                Return myPassword
            End Get
            Set(ByVal value As String)
                myPassword = value
            End Set
        End Property
        ''' <summary>Password Enable</summary>
        Public Property PasswordEnable() As String
            Get
                Return myPasswordEnable
            End Get
            Set(ByVal value As String)
                myPasswordEnable = value
            End Set
        End Property

#End Region

#Region "Method"
        ''' <summary>
        ''' Copy content of Current parameter instance to other instance.
        ''' </summary>
        ''' <returns>Other instance of COverTime</returns>
        Public Function Copy() As COverTime
            Dim newObj As New COverTime
            With newObj
                .Enable = Enable
                .Password = Password
                .PasswordEnable = PasswordEnable
            End With
            Return newObj
        End Function

#Region "Compare"
        Public Overloads Function Equals(ByVal objInfo As COverTime) As Boolean
            With objInfo
                ' Precondition: objInfo is not Nothing. The string checks are ordinal, so "false"
                ' and "False" count as different even though IsEnable reads both as False.
                If Not Enable.Equals(.Enable) Then
                    Return False
                End If
                If Not Password.Equals(.Password) Then
                    Return False
                End If
                If Not PasswordEnable.Equals(.PasswordEnable) Then
                    Return False
                End If
            End With

            Return True
        End Function
#End Region

#Region "Compare to Boolean"

        <Global.System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' Throws InvalidCastException if Enable holds text that CBool cannot parse, such
                ' as an empty string set through the property.
                Return CBool(myEnable)
            End Get
            Set(ByVal value As Boolean)
                myEnable = CStr(value)
            End Set
        End Property

        <Global.System.Xml.Serialization.XmlIgnore()> _
         Public Property IsPasswordEnable() As Boolean
            Get
                ' Converts the password-enable string the same way, with the same exception on
                ' text that is not a Boolean or a number.
                Return CBool(myPasswordEnable)
            End Get
            Set(ByVal value As Boolean)
                ' Stores "True" or "False", the same form as the defaults.
                myPasswordEnable = CStr(value)
            End Set
        End Property
#End Region
#End Region

    End Class
End Namespace
