' Holds one print-counter entry as a counter type name and a textual count, both empty by default.
' CPrintCounterInfoList.GetByType matches Type against ETotalPrintCounterType names and parses
' Count. Copy clones both strings, and Equals compares Type, then Count.
Namespace AdminInfo.Counter.Parameter
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV51.Device.AdminInfo.Counter.Parameter")> _
    Public Class CPrintCounterInfo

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
        ''' Text that GetByType parses as a 64-bit integer, so it must hold whole-number text for
        ''' that lookup to succeed.
        ''' </summary>
        Private myCount As String = ""

        ''' <summary>
        ''' コピーオブジェクトを返す
        ''' </summary>
        Public Function Copy() As CPrintCounterInfo
            Dim _CPrintCounterInfo As New CPrintCounterInfo
            With _CPrintCounterInfo
                .Type = Me.Type
                .Count = Me.Count
            End With
            Return (_CPrintCounterInfo)
        End Function

        ''' <summary>
        ''' 等価判断
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CPrintCounterInfo) As Boolean
            ' A Nothing argument throws on .Type; ordinal comparison means "BwTotal" and "bwtotal"
            ' differ.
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
