' Holds one mode counter as a type string and a count string. Copy produces an independent
' instance, and Equals compares both strings.
Namespace AdminInfo.Counter.Parameter

    ''' <summary>
    ''' Both fields default to empty strings, so Equals never calls a method on Nothing for a fresh
    ''' instance unless a caller assigns Nothing.
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV54.Device.AdminInfo.Counter.Parameter")> _
    Public Class CModeCounterInfo

#Region " Member "
        ''' <summary>Mode Type</summary>
        Private myType As String = ""

        ''' <summary>Arbitrary-size count</summary>
        Private myCount As String = ""
#End Region
#Region " Property "
        ''' <summary>Mode Type</summary>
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
        ''' <summary>ModeInfo constructor.</summary>
        Public Sub New()
        End Sub
#End Region
#Region " Method "
        ''' <summary>ModeInfo Copy function.</summary>
        ''' <returns>CModeCounterInfo </returns>
        ''' <remarks></remarks>
        Public Function Copy() As CModeCounterInfo
            ' Assigning the strings is a full copy, because .NET strings cannot be changed in
            ' place.
            Dim objClone As New CModeCounterInfo

            With objClone
                .Type = Type
                .Count = Count
            End With

            Return objClone
        End Function

        ''' <summary>ModeInfo Equals function.</summary>
        ''' <returns>Boolean</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CModeCounterInfo) As Boolean

            ' objInfo must not be Nothing. Both comparisons are ordinal text comparisons, so a
            ' Count of "5" and one of "05" are unequal, and so are Types that differ only in
            ' letter case.
            With objInfo
                If Not Type.Equals(.Type) Then Return False
                If Not Count.Equals(.Count) Then Return False
            End With

            Return True

        End Function

#End Region
    End Class
End Namespace
