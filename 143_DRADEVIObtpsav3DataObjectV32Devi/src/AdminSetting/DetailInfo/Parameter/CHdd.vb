' Holds a hard disk's installed state and capacity as text, with a Copy that builds a second
' instance and an Equals that compares the two values in turn. Installed and IsInstalled read and
' write the same field, myInstalled, so setting either one changes the other. Only Installed
' reaches the XML, since IsInstalled carries XmlIgnore.
Imports System
Imports System.Xml.Serialization

Namespace AdminSetting.DetailInfo.Parameter
    <XmlType(Namespace:="DataObjectV32.Device.AdminSetting.DetailInfo.Parameter")> _
    Public Class CHdd

        ''' <summary>
        ''' Starts as an empty string, so IsInstalled reads a new object as not installed, and
        ''' Equals can call String.Equals on it without a check.
        ''' </summary>
        Private myInstalled As String = ""
        Private myCapacity As String = ""

        Public Property Installed() As String
            Get
                Return myInstalled
            End Get
            Set(ByVal value As String)
                myInstalled = value
            End Set
        End Property

        Public Property Capacity() As String
            Get
                Return myCapacity
            End Get
            Set(ByVal value As String)
                myCapacity = value
            End Set
        End Property

        Public Function Copy() As CHdd
            Dim objInfo As New CHdd

            With objInfo
                .Installed = Installed
                .Capacity = Capacity
            End With

            Return objInfo
        End Function

        ''' <summary>
        ''' objInfo must not be Nothing. The text comparison is ordinal and case-sensitive, so
        ''' "True" and "true" differ here even though IsInstalled reads both as True.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CHdd) As Boolean

            With objInfo

                If Not Me.Installed.Equals(.Installed) Then
                    Return False
                ElseIf Not Me.Capacity.Equals(.Capacity) Then
                    Return False
                End If

            End With

            Return True
        End Function

        ''' <summary>
        ''' Property to check HDD is installed or not
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsInstalled() As Boolean
            Get
                ' CBool accepts "True" or "False" in any letter case, and numeric text, where "0"
                ' is False and other numbers are True. The initial "" reads as not installed.
                If String.IsNullOrEmpty(Me.myInstalled) Then
                    Return False
                End If
                Return CBool(Me.myInstalled)
            End Get
            Set(ByVal value As Boolean)
                Me.myInstalled = CStr(value)
            End Set
        End Property
    End Class
End Namespace
