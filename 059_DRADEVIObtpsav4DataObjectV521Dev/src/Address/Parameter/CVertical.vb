' Holds a vertical setting as three strings (an enable flag, a direction and a value), kept as
' text so XML serialization writes them as they are. Copy makes an independent duplicate and
' SetDefault restores the starting values. Equals compares field by field, reading the flag
' through IsEnable and comparing the value as a number when both sides parse as numbers.
Namespace Address.Parameter

    <System.Xml.Serialization.XmlType(TypeName:="Vertical")> Public Class CVertical

        ''' <summary>
        ''' These are the direction strings the code names, but Direction itself is free text and is
        ''' not checked against them.
        ''' </summary>
        Public Const ComComVerticalDirectionTop As String = "Top"
        Public Const ComComVerticalDirectionBottom As String = "Bottom"

#Region "Properties"
        ''' <summary>
        ''' Starts as CStr(False), that is "False", so IsEnable can convert it before anything is
        ''' assigned.
        ''' </summary>
        Private myEnable As String = CStr(False)
        Public Property [Enable]() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        Private myDirection As String = ""
        Public Property [Direction]() As String
            Get
                Return myDirection
            End Get
            Set(ByVal Value As String)
                myDirection = Value
            End Set
        End Property

        Private myValue As String = ""
        Public Property [Value]() As String
            Get
                Return myValue
            End Get
            Set(ByVal newValue As String)
                myValue = newValue
            End Set
        End Property
#End Region

        Public Function Copy() As CVertical
            Dim resInfo As CVertical = New CVertical
            With resInfo
                .Enable = Me.Enable
                .Direction = Me.Direction
                .Value = Me.Value
            End With
            Return resInfo
        End Function

        ''' <summary>
        ''' Expects a non-null argument. Example: values "01" and "1" both become the double 1 and
        ''' print as "1", so they match. "abc" and "ABC" are not numeric, so they fall to the
        ''' ordinal string compare and differ.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CVertical) As Boolean

            With objInfo
                If Not Me.IsEnable.Equals(.IsEnable) Then
                    Return False
                End If
                If Not Me.Direction.Equals(.Direction) Then
                    Return False
                End If
                If IsNumeric(Me.Value) And IsNumeric(.Value) Then
                    Dim dblValue As Double = CDbl(Me.Value)
                    If Not dblValue.ToString().Equals(CDbl(.Value).ToString()) Then
                        Return False
                    End If
                Else
                    If Not Me.Value.Equals(.Value) Then
                        Return False
                    End If
                End If
            End With

            Return True
        End Function

        Public Sub SetDefault()
            myEnable = CStr(False)
            myDirection = ""
            myValue = ""
        End Sub

        ''' <summary>
        ''' This is the Boolean view of Enable and is left out of XML. The getter uses CBool, so
        ''' Enable must hold text that CBool can convert.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property [IsEnable]() As Boolean
            Get
                Return CBool(myEnable)
            End Get
            Set(ByVal Value As Boolean)
                myEnable = CStr(Value)
            End Set
        End Property

    End Class

End Namespace
