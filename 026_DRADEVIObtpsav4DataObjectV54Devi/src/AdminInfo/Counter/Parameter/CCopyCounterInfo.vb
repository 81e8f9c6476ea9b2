' Pairs a copy counter's type with its count, both held as text, and gives the pair value-style
' Copy and Equals. Copy assigns both strings to a new instance. Equals compares them in order and
' stops at the first difference.
Namespace AdminInfo.Counter.Parameter

    ''' <summary>
    ''' Both fields start as empty strings, so a newly constructed instance, such as one made by the
    ''' XML serializer, equals another new instance.
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV54.Device.AdminInfo.Counter.Parameter")> _
    Public Class CCopyCounterInfo

#Region " Member "
        ''' <summary>Copy Type</summary>
        Private myType As String = ""

        ''' <summary>Arbitrary-size count</summary>
        Private myCount As String = ""
#End Region
#Region " Property "
        ''' <summary>Copy Type</summary>
        ''' <value>String</value>
        ''' <returns>Copy Type</returns>
        ''' <remarks>
        '''enum   
        '''{   
        '''   Total = 0,   
        '''   Black_Copy = 1,   
        '''   Full_Colour_Copy = 2,   
        '''   Spot_Color_Copy = 3,   
        '''   Unidentified_Copy = 4   
        '''} 
        ''' </remarks>
        Public Property Type() As String
            Get
                Return myType
            End Get
            Set(ByVal value As String)
                myType = value
            End Set
        End Property
        ''' <summary>Arbitrary-size count</summary>
        ''' <value>String</value>
        ''' <returns>Arbitrary-size count</returns>
        ''' <remarks></remarks>
        Public Property Count() As String
            Get
                ' Count is kept as text, so no numeric check or conversion happens here. Equals
                ' compares the characters, which makes "010" and "10" different.
                Return myCount
            End Get
            Set(ByVal value As String)
                myCount = value
            End Set
        End Property
#End Region
#Region " Constructor "
        ''' <summary>CopyInfo constructor.</summary>
        Public Sub New()
        End Sub
#End Region
#Region " Method "
        ''' <summary>CopyInfo Copy function.</summary>
        ''' <returns>CCopyCounterInfo </returns>
        ''' <remarks></remarks>
        Public Function Copy() As CCopyCounterInfo
            Dim objClone As New CCopyCounterInfo

            ' Assigning the two strings is a full copy, since a .NET string cannot change after it
            ' is created.
            With objClone
                .Type = Type
                .Count = Count
            End With

            Return objClone
        End Function

        ''' <summary>CopyInfo Equals function.</summary>
        ''' <returns>Boolean</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CCopyCounterInfo) As Boolean

            ' objInfo must not be Nothing, and neither this object's Type nor its Count may be
            ' Nothing, because String.Equals is called on them. The comparison is ordinal and
            ' case-sensitive.
            With objInfo
                If Not Type.Equals(.Type) Then Return False
                If Not Count.Equals(.Count) Then Return False
            End With

            Return True

        End Function

#End Region
    End Class

End Namespace
