' Represents one scan or fax counter as a type string and a count string, and Copy and Equals work
' on those two values.
Namespace AdminInfo.Counter.Parameter

    ''' <summary>
    ''' The XmlType attribute sets the XML namespace. The serializer builds instances through the
    ''' public parameterless constructor, which has nothing to do because both fields start as empty
    ''' strings.
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV54.Device.AdminInfo.Counter.Parameter")> _
    Public Class CScanFaxCounterInfo


#Region " Member "
        ''' <summary>Scan Type</summary>
        Private myType As String = ""

        ''' <summary>Arbitrary-size count</summary>
        Private myCount As String = ""
#End Region
#Region " Property "
        ''' <summary>Scan Type:
        ''' enum   
        '''{   
        '''   Total = 0,   
        '''   Black_Scan = 1,   
        '''   Full_Colour_Scan = 2,   
        '''   Spot_Color_Scan = 3,   
        '''   Unidentified_Scan = 4  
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
                ' Count is the text as received, not a number. This class never parses it, so "7"
                ' and " 7" compare as different.
                Return myCount
            End Get
            Set(ByVal value As String)
                myCount = value
            End Set
        End Property
#End Region
#Region " Constructor "
        ''' <summary>ScanInfo constructor.</summary>
        Public Sub New()
        End Sub
#End Region
#Region " Method "
        ''' <summary>ScanInfo Copy function.</summary>
        ''' <returns>CScanFaxCounterInfo </returns>
        ''' <remarks></remarks>
        Public Function Copy() As CScanFaxCounterInfo
            Dim objClone As New CScanFaxCounterInfo

            With objClone
                .Type = Type
                .Count = Count
            End With

            Return objClone
        End Function

        ''' <summary>ScanInfo Equals function.</summary>
        ''' <returns>Boolean</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CScanFaxCounterInfo) As Boolean

            ' objInfo must not be Nothing, and this object's strings must not be Nothing either,
            ' since Equals is called on them. The method returns False as soon as Type or Count
            ' differs.
            With objInfo
                If Not Type.Equals(.Type) Then Return False
                If Not Count.Equals(.Count) Then Return False
            End With

            Return True

        End Function

#End Region
    End Class

End Namespace
