' Holds a binary division setting as two strings: an on/off flag and a size. These two strings are
' what XML serialization writes. Two XmlIgnore properties give typed views over the same fields.
' IsEnable reads and writes the flag as a Boolean, and DispDivisionSize shows the stored size in
' units of 100. Copy and Equals work only on the two serialized strings, so the views add no state
' of their own.
Imports DRADEVIO.bt.psa.v2.DataObjectV23

Namespace AdminSetting.Network.Parameter
    <Serializable(), System.Xml.Serialization.XmlType(Namespace:="DataObjectV23.Device.AdminSetting.Network.Parameter")> _
    Public Class CBinaryDivision
        ''' <summary>
        ''' Kept as text; IsEnable parses it with CBool, so it must hold a Boolean word or numeric
        ''' text for that getter to succeed.
        ''' </summary>
        Private myEnable As String = "False"
        Private myDivisionSize As String = ""
    #Region "Const"
        Private Const DIVISIONSIZE_MIN As Double = 100
    #End Region
    #Region "Add_Ver1.5"
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property
    #End Region
        Public Property DivisionSize() As String
            Get
                Return myDivisionSize
            End Get
            Set(ByVal Value As String)
                myDivisionSize = Value
            End Set
        End Property
    #Region "Add_Ver1.5"
    #Region "Copy(), Equals()"
        Public Function Copy() As CBinaryDivision
            'Copy()
            Dim ret As New CBinaryDivision
            With ret
                .Enable = Enable
                .DivisionSize = DivisionSize
            End With
            Copy = ret
        End Function

        Public Function Equals(ByVal objInfo As CBinaryDivision) As Boolean
            'Equals()
            With objInfo
                ' String.Equals is ordinal and case-sensitive, so "false" and "False" count as
                ' different here.
                If Enable.Equals(.Enable) = False Then
                    Equals = False
                ElseIf DivisionSize.Equals(.DivisionSize) = False Then
                    Equals = False
                Else
                    Equals = True
                End If
            End With
        End Function
    #End Region
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                Return CBool(myEnable)
            End Get
            Set(ByVal Value As Boolean)
                ' Assigning the Boolean to the String field stores "True" or "False".
                myEnable = Value
            End Set
        End Property
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property DispDivisionSize() As String
            Get
                ' Non-numeric or empty stored sizes display as "1".
                If IsNumeric(Me.myDivisionSize) = False Then
                    Return "1"
                Else
                    ' Sizes below 100, such as "50" or "0", also display as "1", the same as
                    ' "100".
                    If CDbl(Me.myDivisionSize) < DIVISIONSIZE_MIN Then
                        Return "1"
                    Else
                        ' CInt rounds half to even, so "250" shows 2, "350" shows 4 and "1000"
                        ' shows 10.
                        Return CInt(CDbl(Me.myDivisionSize) / DIVISIONSIZE_MIN)
                    End If
                End If
            End Get
            Set(ByVal Value As String)
                If IsNumeric(Value) = False Then
                    Me.myDivisionSize = Value
                Else
                    ' Numeric input is scaled back up by 100, so "3" stores "300"; the literal
                    ' matches DIVISIONSIZE_MIN. Non-numeric text is stored unchanged.
                    Me.myDivisionSize = CInt(Value) * 100
                End If
            End Set
        End Property
    #End Region
    End Class
End Namespace
