' Carries a total counter's type and count as strings. Copy gives a separate instance, and Equals
' compares the two values.
Namespace AdminInfo.Counter.Parameter

    ''' <summary>
    ''' Both fields default to empty strings, so two freshly built instances are equal, and Equals
    ''' never starts from a Nothing field unless a caller assigns one.
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV54.Device.AdminInfo.Counter.Parameter")> _
    Public Class CTotalCounterInfo

#Region " Member "
        ''' <summary>Total Type</summary>
        Private myType As String = ""

        ''' <summary>Arbitrary-size count</summary>
        Private myCount As String = ""
#End Region
#Region " Property "
        ''' <summary>Total Type</summary>
        Public Property Type() As String
            Get
                Return myType
            End Get
            Set(ByVal value As String)
                myType = value
            End Set
        End Property
        ''' <summary>Arbitrary-size count</summary>
        Public Property Count() As String
            Get
                Return myCount
            End Get
            Set(ByVal value As String)
                myCount = value
            End Set
        End Property
#End Region
#Region " Constructor "
        ''' <summary>TotalInfo constructor.</summary>
        Public Sub New()
        End Sub
#End Region
#Region " Method "
        ''' <summary>TotalInfo Copy function.</summary>
        ''' <returns>CTotalCounterInfo </returns>
        ''' <remarks></remarks>
        Public Function Copy() As CTotalCounterInfo
            Dim objClone As New CTotalCounterInfo

            With objClone
                ' The strings are shared rather than duplicated, which is enough because a .NET
                ' string never changes after creation.
                .Type = Type
                .Count = Count
            End With

            Return objClone
        End Function

        ''' <summary>TotalInfo Equals function.</summary>
        ''' <returns>Boolean</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CTotalCounterInfo) As Boolean

            ' objInfo must not be Nothing. The comparison is ordinal and case-sensitive, so a Type
            ' of "Total" differs from "total". Type is tested first.
            With objInfo
                If Not Type.Equals(.Type) Then Return False
                If Not Count.Equals(.Count) Then Return False
            End With

            Return True

        End Function

#End Region
    End Class

End Namespace
