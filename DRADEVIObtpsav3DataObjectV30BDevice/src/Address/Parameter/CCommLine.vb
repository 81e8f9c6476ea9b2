' Holds a communication-line setting in two text fields, AutoInfo and Line, and these are the only
' members the XML serializer writes. The Boolean IsAutoInfo and the derived CommLine property are
' marked XmlIgnore and read and write the same two fields. CommLine folds both fields into one of
' the three constant values. Copy, Equals and SetDefault cover only the two fields.
Imports System.Xml.Serialization

Namespace Address.Parameter
    ''' <summary>
    ''' Communication Line of The Eco Info
    ''' </summary>
    <XmlTypeAttribute(Namespace:="DataObjectV30B.Device.Address.Parameter")> _
    Public Class CCommLine

    #Region "Constant"
        ''' <summary>
        ''' These are the only values CommLine returns; a stored Line other than Line1 or Line2
        ''' reads back as CommLineNone.
        ''' </summary>
        Public Const CommLineNone As String = "None"
        Public Const CommLine1 As String = "Line1"
        Public Const CommLine2 As String = "Line2"
    #End Region

    #Region "Member"
        Private myAutoInfo As String
        Private myLine As String
    #End Region

    #Region "Property"
        Public Property AutoInfo() As String
            Get
                Return myAutoInfo
            End Get
            Set(ByVal Value As String)
                myAutoInfo = Value
            End Set

        End Property

        Public Property Line() As String
            Get
                Return myLine
            End Get
            Set(ByVal Value As String)
                myLine = Value
            End Set

        End Property
    #End Region

    #Region "Constructor"
        Public Sub New()
            ' Assigning False to this String field stores the text "False", the same state
            ' SetDefault produces.
            myAutoInfo = False
            myLine = CommLine1
        End Sub
    #End Region

    #Region "Method"
        Public Function Copy() As CCommLine
            Dim objCommline As CCommLine = New CCommLine
            With objCommline
                .AutoInfo = AutoInfo
                .Line = Line
            End With

            Return objCommline
        End Function

        ''' <summary>
        ''' Compares both fields as exact, case-sensitive text, so AutoInfo "False" and "false"
        ''' count as different.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CCommLine) As Boolean
            Dim commline As CCommLine = objInfo
            If Not AutoInfo.Equals(commline.AutoInfo) Then
                Return False
            ElseIf Not Line.Equals(commline.Line) Then
                Return False
            End If
            commline = Nothing
            Return True
        End Function
    #End Region

        <XmlIgnore()> _
        Public Property IsAutoInfo() As Boolean
            Get
                ' The stored text is converted to Boolean, so AutoInfo must hold text such as
                ' "True" or "False".
                Return myAutoInfo
            End Get
            Set(ByVal Value As Boolean)
                myAutoInfo = Value
            End Set

        End Property

        <XmlIgnore()> _
        Public Property CommLine() As String
            Get
                ' When AutoInfo is true the line is ignored, so AutoInfo "True" with Line "Line2"
                ' reads as "None".
                If myAutoInfo Then
                    Return CommLineNone
                Else
                    Select Case myLine
                        Case CommLine1, CommLine2
                            Return myLine
                        Case Else
                            Return CommLineNone
                    End Select
                End If

            End Get
            Set(ByVal Value As String)
                ' "None" turns AutoInfo on and resets Line to Line1, while "Line1" or "Line2"
                ' turns it off and stores the line. Any other value changes nothing.
                Select Case Value
                    Case CommLineNone
                        myAutoInfo = True
                        myLine = CommLine1
                    Case CommLine1, CommLine2

                        myAutoInfo = False
                        myLine = Value
                End Select

            End Set

        End Property

        Public Sub SetDefault()
            myAutoInfo = False
            myLine = CommLine1
        End Sub

    End Class
End Namespace
