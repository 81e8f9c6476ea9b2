' Stores a communication line choice as XML text: an Auto flag and a line name. The CommLine
' property is a derived view that combines both fields. Equals compares through that view, so the
' raw Line text only counts when Auto is off.
Imports System.Xml.Serialization

Namespace Address.Parameter
    ''' <summary>
    ''' CommLine
    ''' </summary>
    <XmlType(Namespace:="DataObjectV74.Device.Address.Parameter")> _
    Public Class CCommLine
        ''' <summary>
        ''' Holds Boolean text; the constructor's False becomes "False" through implicit conversion.
        ''' </summary>
        Private myAutoInfo As String
        Private myLine As String

        Public Const CommLineNone As String = "None"
        Public Const CommLine1 As String = "Line1"
        Public Const CommLine2 As String = "Line2"
        Public Const CommLine3 As String = "Line3"
        Public Const CommLine4 As String = "Line4"

        <XmlElement(ElementName:="Auto")> _
        Public Property AutoInfo() As String
            Get
                Return myAutoInfo
            End Get
            Set(ByVal value As String)
                myAutoInfo = value
            End Set
        End Property


        Public Property Line() As String
            Get
                Return myLine
            End Get
            Set(ByVal value As String)
                myLine = value
            End Set
        End Property

        Public Sub New()
            myAutoInfo = False
            myLine = CommLine1
        End Sub

        Public Function Copy() As CCommLine
            Dim objInfo As New CCommLine
            With objInfo
                .AutoInfo = Me.AutoInfo
                .Line = Me.Line
            End With
            Return objInfo
        End Function

        Public Function Equals(ByVal objInfo As CCommLine) As Boolean
            With objInfo
                ' Auto text is compared ignoring case, so "true" equals "True".
                If Not Me.AutoInfo.ToUpper.Equals(.AutoInfo.ToUpper) Then
                    Return False
                End If

                ' Compares the derived line, not the raw field. With Auto on for both sides, Line1
                ' and Line3 still match because both read as None.
                If Not Me.CommLine.Equals(.CommLine) Then
                    Return False
                End If
            End With
            Return True
        End Function

        <XmlIgnore()> _
        Public Property IsAutoInfo() As Boolean
            Get
                Return myAutoInfo
            End Get
            Set(ByVal value As Boolean)
                myAutoInfo = value
            End Set
        End Property

        <XmlIgnore()> _
        Public Property CommLine() As String
            Get
                ' Auto on hides the stored line. Otherwise only Line1 to Line4 pass through, and
                ' any other text, such as "Line5", reads as None.
                If myAutoInfo = True Then
                    Return CommLineNone
                Else
                    Select Case myLine
                        Case CommLine1, CommLine2, CommLine3, CommLine4
                            Return myLine
                        Case Else
                            Return CommLineNone
                    End Select
                End If
            End Get
            Set(ByVal value As String)
                ' None turns Auto on, and a valid line turns it off. Any other value is ignored
                ' and leaves both fields unchanged.
                Select Case value
                    Case CommLineNone
                        myAutoInfo = True
                        myLine = CommLineNone
                    Case CommLine1, CommLine2, CommLine3, CommLine4
                        myAutoInfo = False
                        myLine = value
                End Select
            End Set
        End Property

        ''' <summary>
        ''' Set Default
        ''' </summary>
        Public Sub SetDefault()
            myAutoInfo = False
            myLine = CommLine1
        End Sub

    End Class

End Namespace
