' Carries a single MaxEntry value, held as a string and serialized in the Device.UserAuth XML
' namespace. Copy returns a new object with the same string. Equals compares the two strings, and
' the value is not parsed as a number anywhere here.
Imports System.Xml.Serialization

Namespace UserAuth
    <XmlType(Namespace:="DataObjectV41.Device.UserAuth")> _
    Public Class CAuthCapability
        '--------------------------------------------------------------------
        ' Definitions
        '--------------------------------------------------------------------
        Private myMaxEntry As String = "0"
        ''' <summary>
        ''' MaxEntry defaults to the text "0", not an empty string, and the setter accepts any
        ''' string without checking that it is numeric.
        ''' </summary>
        Public Property MaxEntry() As String
            Get
                Return myMaxEntry
            End Get
            Set(ByVal Value As String)
                myMaxEntry = Value
            End Set
        End Property
#Region "Constructor/Destructor"
        '=========================================================================
        ' Constructor/Destructor
        '=========================================================================
        '-------------------------------------------------------------------------
        ' CAuthCapability.New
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
        ' CAuthCapability.Copy
        '-------------------------------------------------------------------------
        Public Overloads Function Copy() As CAuthCapability
            Dim myDstInf As New CAuthCapability()
            With myDstInf
                ' Assigning the string is enough for an independent copy because strings are
                ' immutable.
                .MaxEntry = Me.MaxEntry
            End With
            Return (myDstInf)
        End Function
        '-------------------------------------------------------------------------
        ' CAuthCapability.Equals
        '-------------------------------------------------------------------------
        Public Overloads Function Equals(ByVal objInfo As CAuthCapability) As Boolean
            ' The argument must not be Nothing; reading .MaxEntry inside the With block would
            ' raise NullReferenceException.
            Dim objSrc As CAuthCapability = CType(objInfo, CAuthCapability)
            With objSrc
                ' The comparison is ordinal text, not numeric: "10" equals "10" but not "010" or "
                ' 10", even though those parse to the same number.
                If Not Me.MaxEntry.Equals(.MaxEntry) Then
                    Return (False)
                End If
            End With
            objSrc = Nothing
            Return (True)
        End Function
#End Region 'Functions
    End Class
End Namespace
