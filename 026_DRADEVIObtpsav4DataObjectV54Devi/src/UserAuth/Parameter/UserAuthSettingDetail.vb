' Defines the black-and-white and colour print limit settings, each holding a limit switch, a
' print switch and a limit count as text for XML serialization. Both classes offer Copy, Equals
' and SetDefault, plus XmlIgnore wrappers that turn the switches into Booleans with CBool and the
' count into an Integer. They differ in the starting Limit, "0" against empty. They also differ in
' Equals, where the colour version compares Limit only while its own limit switch is on.
Imports System.Xml.Serialization

Namespace UserAuth.Parameter

#Region "BW print limit settings"
    ''' --------------------------------------------------------------------------------------
    ''' <summary>
    ''' Class Name: CBwPrint
    ''' </summary>
    ''' <remarks>
    ''' Job: Class of BW print limit settings<br/>
    ''' </remarks>
    ''' --------------------------------------------------------------------------------------
    <XmlType("BwPrint")> _
     Public Class CBwPrint

        ''' <summary>LimitOn</summary>
        Private myLimitOn As String = "False"

        ''' <summary>Print</summary>
        Private myPrint As String = "False"

        ''' <summary>Limit</summary>
        Private myLimit As String = "0"

        ''' <summary>LimitOn</summary>
        Public Property LimitOn() As String
            Get
                Return Me.myLimitOn
            End Get
            Set(ByVal value As String)
                Me.myLimitOn = value
            End Set
        End Property


        ''' <summary>Print</summary>
        Public Property Print() As String
            Get
                Return Me.myPrint
            End Get
            Set(ByVal value As String)
                Me.myPrint = value
            End Set
        End Property

        ''' <summary>Limit</summary>
        Public Property Limit() As String
            Get
                Return Me.myLimit
            End Get
            Set(ByVal value As String)
                Me.myLimit = value
            End Set
        End Property

        ''' <summary>
        ''' Make a copy
        ''' </summary>
        ''' <returns>Copied Object</returns>
        Public Function Copy() As CBwPrint
            ' All three members are strings, so the duplicate shares no mutable state with this
            ' instance.
            Dim dst As New CBwPrint
            With dst
                .LimitOn = Me.LimitOn
                .Print = Me.Print
                .Limit = Me.Limit
            End With
            Return dst
        End Function

        ''' <summary>
        ''' Compare Objects
        ''' </summary>
        ''' <param name="objInfo">Object for compare</param>
        ''' <returns>True:Consistency False:Inconsistency.</returns>
        Public Function Equals(ByVal objInfo As CBwPrint) As Boolean
            ' Switches are compared after lower-casing, so "True" and "true" match; Limit is
            ' compared exactly, so "10" and "010" differ. A Nothing member on this side, or
            ' Nothing as objInfo, throws NullReferenceException.
            With objInfo
                If Me.LimitOn.ToLower.Equals(.LimitOn.ToLower) = False Then
                    Return False
                End If
                If Me.Print.ToLower.Equals(.Print.ToLower) = False Then
                    Return False
                End If
                If Me.Limit.Equals(.Limit) = False Then
                    Return False
                End If
            End With
            Return True

        End Function

        ''' <summary>
        ''' Set Default Values
        ''' </summary>
        Public Sub SetDefault()
            ' CStr(False) writes "False", the same text the initializers use.
            myLimitOn = CStr(False)
            myPrint = CStr(False)
            ' Limit becomes empty rather than the "0" a new instance starts with; LimitValue reads
            ' both as 0, but Equals treats them as different.
            myLimit = ""
        End Sub

        <XmlIgnore()> _
        Public Property IsLimitOn() As Boolean
            Get
                ' CBool converts "true", "False" or numeric text such as "1", and throws
                ' InvalidCastException for text such as "" or "On".
                Return CBool(myLimitOn)
            End Get
            Set(ByVal value As Boolean)
                myLimitOn = CStr(value)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsPrint() As Boolean
            Get
                Return CBool(myPrint)
            End Get
            Set(ByVal value As Boolean)
                myPrint = CStr(value)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property LimitValue() As Integer
            Get
                ' Non-numeric text, empty included, reads 0. Example: "25" gives 25, while "" and
                ' "abc" give 0. "2.5" passes IsNumeric and CInt rounds it to the even 2, and text
                ' beyond the Integer range throws OverflowException.
                If IsNumeric(myLimit) = False Then
                    Return 0
                End If
                Return CInt(myLimit)
            End Get
            Set(ByVal value As Integer)
                ' Stores decimal text, e.g. 30 becomes "30".
                myLimit = CStr(value)
            End Set
        End Property

    End Class
#End Region

#Region "Color print limit settings"
    ''' --------------------------------------------------------------------------------------
    ''' <summary>
    ''' Class Name:　CColorPrint
    ''' </summary>
    ''' <remarks>
    ''' Job:Class of Color print limit settings<br/>
    ''' </remarks>
    ''' --------------------------------------------------------------------------------------
    <XmlType("ColorPrint")> _
     Public Class CColorPrint

        ''' <summary>LimitOn</summary>
        Private myLimitOn As String = "False"

        ''' <summary>Print</summary>
        Private myPrint As String = "False"

        ''' <summary>Limit</summary>
        Private myLimit As String = ""

        ''' <summary>LimitOn</summary>
        Public Property LimitOn() As String
            Get
                Return Me.myLimitOn
            End Get
            Set(ByVal value As String)
                Me.myLimitOn = value
            End Set
        End Property


        ''' <summary>Print</summary>
        Public Property Print() As String
            Get
                Return Me.myPrint
            End Get
            Set(ByVal value As String)
                Me.myPrint = value
            End Set
        End Property

        ''' <summary>Limit</summary>
        Public Property Limit() As String
            Get
                Return Me.myLimit
            End Get
            Set(ByVal value As String)
                Me.myLimit = value
            End Set
        End Property

        ''' <summary>
        ''' Make a copy
        ''' </summary>
        ''' <returns>Copied Object</returns>
        Public Function Copy() As CColorPrint
            Dim dst As New CColorPrint
            With dst
                .LimitOn = Me.LimitOn
                .Print = Me.Print
                .Limit = Me.Limit
            End With
            Return dst
        End Function

        ''' <summary>
        ''' Compare Objects
        ''' </summary>
        ''' <param name="objInfo">Object for compare</param>
        ''' <returns>True:Consistency False:Inconsistency.</returns>
        Public Function Equals(ByVal objInfo As CColorPrint) As Boolean
            ' Switches are compared ignoring case, as in CBwPrint.
            With objInfo
                If Me.LimitOn.ToLower.Equals(.LimitOn.ToLower) = False Then
                    Return False
                End If
                If Me.Print.ToLower.Equals(.Print.ToLower) = False Then
                    Return False
                End If
                ' Because the switches already matched above, this instance's IsLimitOn stands for
                ' both sides. With both switches "False", Limits "" and "50" still compare equal;
                ' with both "True" they differ.
                If IsLimitOn = True Then
                    If Me.Limit.Equals(.Limit) = False Then
                        Return False
                    End If
                End If
            End With
            Return True

        End Function

        ''' <summary>
        ''' Set Default Values
        ''' </summary>
        Public Sub SetDefault()
            ' Same reset as CBwPrint; here the empty Limit matches the initializer, so a reset
            ' instance compares equal to a new one.
            myLimitOn = CStr(False)
            myPrint = CStr(False)
            myLimit = ""
        End Sub

        <XmlIgnore()> _
        Public Property IsLimitOn() As Boolean
            Get
                ' Same conversion and exceptions as CBwPrint.IsLimitOn; Equals reaches this getter
                ' too.
                Return CBool(myLimitOn)
            End Get
            Set(ByVal value As Boolean)
                myLimitOn = CStr(value)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsPrint() As Boolean
            Get
                Return CBool(myPrint)
            End Get
            Set(ByVal value As Boolean)
                myPrint = CStr(value)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property LimitValue() As Integer
            Get
                ' Limit starts empty here, so a new instance reads 0.
                If IsNumeric(myLimit) = False Then
                    Return 0
                End If
                Return CInt(myLimit)
            End Get
            Set(ByVal value As Integer)
                myLimit = CStr(value)
            End Set
        End Property

    End Class
#End Region

End Namespace
