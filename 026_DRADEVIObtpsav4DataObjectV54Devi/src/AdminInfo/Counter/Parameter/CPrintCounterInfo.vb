' Stores one print counter as a type label and a count, both as text. Copy and Equals treat the
' pair as a value.
Namespace AdminInfo.Counter.Parameter

    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV54.Device.AdminInfo.Counter.Parameter")> _
    Public Class CPrintCounterInfo

#Region " Member "
        ''' <summary>Print Type</summary>
        Private myType As String = ""

        ''' <summary>Arbitrary-size count</summary>
        Private myCount As String = ""
#End Region
#Region " Property "
        ''' <summary>Print Type:
        ''' enum   
        '''{   
        '''   Total = 0,   
        '''   Black_Print = 1,   
        '''   Full_Colour_Print = 2,   
        '''   Spot_Color_Print = 3,   
        '''   Unidentified_Print = 4   
        '''}
        ''' </summary>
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
                ' The count stays a string, so callers that need a number must convert it
                ' themselves. Equals also treats "1" and "1.0" as different.
                Return myCount
            End Get
            Set(ByVal value As String)
                myCount = value
            End Set
        End Property
#End Region
#Region " Constructor "
        ''' <summary>PrintInfo constructor.</summary>
        Public Sub New()
        End Sub
#End Region
#Region " Method "
        ''' <summary>PrintInfo Copy function.</summary>
        ''' <returns>CPrintCounterInfo </returns>
        ''' <remarks></remarks>
        Public Function Copy() As CPrintCounterInfo
            Dim objClone As New CPrintCounterInfo

            With objClone
                ' The two strings are the only state this class has, so the clone shares nothing
                ' that could change.
                .Type = Type
                .Count = Count
            End With

            Return objClone
        End Function

        ''' <summary>PrintInfo Equals function.</summary>
        ''' <returns>Boolean</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CPrintCounterInfo) As Boolean

            ' objInfo must not be Nothing. Type is checked before Count, each with ordinal,
            ' case-sensitive String.Equals, and the first mismatch returns False.
            With objInfo
                If Not Type.Equals(.Type) Then Return False
                If Not Count.Equals(.Count) Then Return False
            End With

            Return True

        End Function

#End Region
    End Class

End Namespace
