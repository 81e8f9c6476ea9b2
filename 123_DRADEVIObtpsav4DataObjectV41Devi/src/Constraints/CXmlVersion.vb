' Stores a major and a minor number as two Integers that the XmlSerializer writes in the
' Device.Constraints namespace. Copy and Equals work field by field. Equality requires both
' numbers to match, and nothing here orders versions or ranks one above another.
Imports System.Xml.Serialization

Namespace Constraints
    <XmlType(Namespace:="DataObjectV41.Device.Constraints")> _
    Public Class CXmlVersion
        '--------------------------------------------------------------------
        ' Definitions
        '--------------------------------------------------------------------
        Private myMajor As Integer = 0
        ''' <summary>
        ''' Both parts start at 0, so an object that was never set reads as 0.0.
        ''' </summary>
        Private myMinor As Integer = 0
        Public Property Major() As Integer
            Get
                Return myMajor
            End Get
            Set(ByVal Value As Integer)
                myMajor = Value
            End Set
        End Property
        Public Property Minor() As Integer
            Get
                Return myMinor
            End Get
            Set(ByVal Value As Integer)
                myMinor = Value
            End Set
        End Property
#Region "Constructor/Destructor"
        '=========================================================================
        ' Constructor/Destructor
        '=========================================================================
        '-------------------------------------------------------------------------
        ' CXmlVersion.New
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
        ' CXmlVersion.Copy
        '-------------------------------------------------------------------------
        Public Overloads Function Copy() As CXmlVersion
            Dim myDstInf As New CXmlVersion()
            With myDstInf
                ' Integers are value types, so the copy is independent of this object.
                .Major = Me.Major
                .Minor = Me.Minor
            End With
            Return (myDstInf)
        End Function
        '-------------------------------------------------------------------------
        ' CXmlVersion.Equals
        '-------------------------------------------------------------------------
        Public Overloads Function Equals(ByVal objInfo As CXmlVersion) As Boolean
            ' The argument must not be Nothing; the With block would raise NullReferenceException
            ' on reading .Major.
            Dim objSrc As CXmlVersion = CType(objInfo, CXmlVersion)

            With objSrc
                If Not Me.Major.Equals(.Major) Then
                    Return (False)
                End If
                ' Reached only when Major matches: 4.1 against 4.2 fails here, while 4.1 against
                ' 5.1 has already failed on Major.
                If Not Me.Minor.Equals(.Minor) Then
                    Return (False)
                End If
            End With

            objSrc = Nothing

            Return (True)
        End Function
#End Region 'Functions
    End Class
End Namespace
