' Wraps a single string that CValueInf holds as the content of one entry in a constraint value
' list, serialized in the Device.Constraints XML namespace. Copy returns a new wrapper with the
' same string. Equals compares the strings, and CValueInf.Equals and CValueList.Equals rely on
' that comparison.
Imports System.Xml.Serialization

Namespace Constraints
    <XmlType(Namespace:="DataObjectV41.Device.Constraints")> _
    Public Class CTargetValue
        '--------------------------------------------------------------------
        ' Definitions
        '--------------------------------------------------------------------
        Private myValue As String = ""
        ''' <summary>
        ''' The backing field starts as an empty string, so Equals on a fresh object does not read
        ''' Nothing; setting Value to Nothing makes Equals on this side raise
        ''' NullReferenceException.
        ''' </summary>
        Public Property Value() As String
            Get
                Return myValue
            End Get
            Set(ByVal Value As String)
                myValue = Value
            End Set
        End Property
#Region "Constructor/Destructor"
        '=========================================================================
        ' Constructor/Destructor
        '=========================================================================
        '-------------------------------------------------------------------------
        ' CTargetValue.New
        '-------------------------------------------------------------------------
        Public Sub New()
            ' nothing
        End Sub
#End Region 'Constructor/Destructor
#Region "Functions"
        '=========================================================================
        ' Functions
        '=========================================================================
        '-------------------------------------------------------------------------
        ' CTargetValue.Copy
        '-------------------------------------------------------------------------
        Public Overloads Function Copy() As CTargetValue
            Dim myDstInf As New CTargetValue()
            With myDstInf
                ' Strings are immutable, so sharing the same string reference still gives a copy
                ' that changes independently.
                .Value = Me.Value
            End With
            Return (myDstInf)
        End Function
        '-------------------------------------------------------------------------
        ' CTargetValue.Equals
        '-------------------------------------------------------------------------
        Public Overloads Function Equals(ByVal objInfo As CTargetValue) As Boolean
            ' The argument must not be Nothing; reading .Value through the With block would raise
            ' NullReferenceException.
            Dim objSrc As CTargetValue = CType(objInfo, CTargetValue)
            With objSrc
                ' The comparison is ordinal and case-sensitive: "10" matches "10", while "10" and
                ' "010", or "a" and "A", do not.
                If Not Me.Value.Equals(.Value) Then
                    Return (False)
                End If
            End With
            objSrc = Nothing
            Return (True)
        End Function
#End Region 'Functions
    End Class
End Namespace
