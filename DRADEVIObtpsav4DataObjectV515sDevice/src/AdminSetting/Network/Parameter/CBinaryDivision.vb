Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter
    ''' <summary>
    ''' Enable holds "True" or "False" text. IsEnable parses it with CBool, so text such as "On" or
    ''' "" makes the getter throw InvalidCastException.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV515s.Device.AdminSetting.Network.Parameter")> _
    Public Class CBinaryDivision
        ''' <summary>MIN value of the Binary Decision Size (MB)</summary>
        ''' <remarks>
        ''' </remarks>
        Private Const DIVISIONSIZE_MIN As Double = 100

        ''' <summary>Binary Division Setting.</summary>
        ''' <remarks> 
        ''' </remarks>
        Private myEnable As String = "False"

        ''' <summary>Binary Division Setting.</summary>
        ''' <value>Specifed Enumeration</value>
        ''' <returns>Specifed Enumeration</returns>
        ''' <remarks></remarks>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        ''' <summary>Binary Division Setting.</summary>
        ''' <value>Boolean</value>
        ''' <returns>Boolean</returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                Return CBool(myEnable)
            End Get
            Set(ByVal Value As Boolean)
                myEnable = CStr(Value)
            End Set
        End Property

        ''' <summary>Binary Division Size setting</summary>
        ''' <remarks>Size of the Binary Division Data.
        ''' The Division size is specified by the value (Default) 100 MB</remarks>
        Private myDivisionSize As String = ""

        ''' <summary> Binary Division Size setting</summary>
        ''' <value>Size of the Binary Division Data.
        ''' The Division size is specified by the value (Default) 100 MB</value>
        ''' <returns>Size of the Binary Division Data.
        ''' The Division size is specified by the value (Default) 100 MB Data</returns>
        ''' <remarks></remarks>
        Public Property DivisionSize() As String
            Get
                Return myDivisionSize
            End Get
            Set(ByVal Value As String)
                myDivisionSize = Value
            End Set
        End Property

        ''' <summary>Constructor</summary>
        ''' <remarks>Constructor</remarks>
        Public Sub New()
        End Sub

        ''' <summary>Copy function</summary>
        ''' <returns>same object</returns>
        ''' <remarks>Copy function</remarks>
        Public Function Copy() As CBinaryDivision
            Dim objinfo As New CBinaryDivision
            With objinfo
                .Enable = Me.Enable
                .DivisionSize = Me.DivisionSize
            End With
            Return objinfo
        End Function

        ''' <summary>Equals function</summary>
        ''' <param name="objInfo">checking object</param>
        ''' <returns>True:Identical
        ''' False:Nonidentical</returns>
        ''' <remarks>Equals function</remarks>
        Public Overloads Function Equals(ByVal objInfo As CBinaryDivision) As Boolean
            With objInfo
                If Not Me.Enable.Equals(.Enable) Then
                    Return False
                End If
                If Not Me.DivisionSize.Equals(.DivisionSize) Then
                    Return False
                End If
            End With
            Return True
        End Function

        ''' <summary>Size of the Binary Division Data.
        ''' The Division size is specified by the value (Default) 100 MB</summary>
        ''' <value>Size of the Binary Division Data.{1,2,3,..} MB</value>
        ''' <returns>Size of the Binary Division Data.{1,2,3,..} MB</returns>
        ''' <remarks>Size of the Binary Division Data.
        ''' The Division size is specified by the value (Default) 100 MB</remarks>
        <XmlIgnore()> _
        Public Property DispDivisionSize() As String
            Get
                ' DivisionSize is stored in MB and displayed in units of DIVISIONSIZE_MIN. Empty,
                ' non-numeric or below-100 values display as 1. Otherwise CInt rounds half to
                ' even: "250" shows 2, "350" shows 4 and "300" shows 3.
                If Not IsNumeric(myDivisionSize) OrElse CDbl(myDivisionSize) < DIVISIONSIZE_MIN Then
                    Return 1
                Else
                    Return CInt(CDbl(myDivisionSize) / DIVISIONSIZE_MIN)
                End If
            End Get
            Set(ByVal Value As String)
                If Not IsNumeric(Value) Then
                    myDivisionSize = Value
                Else
                    ' The factor is 100 here and DIVISIONSIZE_MIN in the getter, and the two must
                    ' stay equal for a displayed value to map back. "3" is stored as "300", and
                    ' non-numeric text is stored unchanged. CInt rounds a fraction first, so "2.5"
                    ' stores "200".
                    myDivisionSize = CInt(Value) * 100
                End If
            End Set
        End Property

    End Class
End Namespace
