' Holds one mode-counter entry as a counter type name and a textual count, both defaulting to
' empty strings. Copy produces a new object with the same two strings, and Equals checks Type
' before Count with ordinal, case-sensitive comparison.
Namespace AdminInfo.Counter.Parameter
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV51.Device.AdminInfo.Counter.Parameter")> _
    Public Class CModeCounterInfo

        ''' <summary>
        ''' カウンタタイプ
        ''' </summary>
        Public Property Type() As String
            Get
                Return (myType)
            End Get
            Set(ByVal value As String)
                myType = value
            End Set
        End Property
        Private myType As String = ""

        ''' <summary>
        ''' プリント数
        ''' </summary>
        Public Property Count() As String
            Get
                Return (myCount)
            End Get
            Set(ByVal value As String)
                myCount = value
            End Set
        End Property
        ''' <summary>
        ''' Stored as text, so Equals treats "10" and "010" as different counts.
        ''' </summary>
        Private myCount As String = ""

        ''' <summary>
        ''' コピーオブジェクトを返す
        ''' </summary>
        Public Function Copy() As CModeCounterInfo
            Dim _CModeCounterInfo As New CModeCounterInfo
            With _CModeCounterInfo
                .Type = Me.Type
                .Count = Me.Count
            End With
            Return (_CModeCounterInfo)
        End Function

        ''' <summary>
        ''' 等価判断
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CModeCounterInfo) As Boolean
            ' Reading .Type throws on a Nothing argument; a Nothing field on this object also
            ' throws, while one on the argument only returns False.
            With objInfo
                If Me.Type.Equals(.Type) = False Then
                    Return (False)
                End If
                If Me.Count.Equals(.Count) = False Then
                    Return (False)
                End If
            End With
            Return (True)
        End Function

    End Class
End Namespace
