' Holds one scan or fax counter entry as a counter type name and a count, both strings that start
' empty. CScanFaxCounterInfoList.GetByType finds entries by exact Type text and parses Count. Copy
' duplicates both strings, and Equals compares them ordinally.
Namespace AdminInfo.Counter.Parameter
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV51.Device.AdminInfo.Counter.Parameter")> _
    Public Class CScanFaxCounterInfo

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
        ''' Parsed by GetByType, which throws FormatException on empty or non-numeric text.
        ''' </summary>
        Private myCount As String = ""

        ''' <summary>
        ''' コピーオブジェクトを返す
        ''' </summary>
        Public Function Copy() As CScanFaxCounterInfo
            Dim _CScanFaxCounterInfo As New CScanFaxCounterInfo
            With _CScanFaxCounterInfo
                .Type = Me.Type
                .Count = Me.Count
            End With
            Return (_CScanFaxCounterInfo)
        End Function

        ''' <summary>
        ''' 等価判断
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CScanFaxCounterInfo) As Boolean
            ' A Nothing argument throws; otherwise Type is checked first, then Count, and the
            ' first difference returns False.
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
