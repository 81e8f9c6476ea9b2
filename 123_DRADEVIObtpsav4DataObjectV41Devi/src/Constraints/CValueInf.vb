' Wraps one CTargetValue as an element of CValueList, adding a level between the list and the
' string it carries. Copy and Equals both delegate to CTargetValue. As a result, a CValueInf is
' copied deeply and compared by the string inside it.
Imports System.Xml.Serialization

Namespace Constraints
    <XmlType(Namespace:="DataObjectV41.Device.Constraints")> _
    Public Class CValueInf
        '--------------------------------------------------------------------
        ' Definitions
        '--------------------------------------------------------------------
        Private myTargetValue As New CTargetValue()
        ''' <summary>
        ''' The wrapped object is created with the instance, so TargetValue holds an object unless a
        ''' caller assigns Nothing; Copy and Equals both read it without a check.
        ''' </summary>
        Public Property TargetValue() As CTargetValue
            Get
                Return myTargetValue
            End Get
            Set(ByVal Value As CTargetValue)
                myTargetValue = Value
            End Set
        End Property
#Region "Constructor/Destructor"
        '=========================================================================
        ' Constructor/Destructor
        '=========================================================================
        '-------------------------------------------------------------------------
        ' CValueInf.New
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
        ' CValueInf.Copy
        '-------------------------------------------------------------------------
        Public Overloads Function Copy() As CValueInf
            Dim myDstInf As New CValueInf()
            With myDstInf
                ' CTargetValue.Copy creates a new wrapper, so the copy and the original do not
                ' share the inner object.
                .TargetValue = Me.TargetValue.Copy()
            End With
            Return (myDstInf)
        End Function
        '-------------------------------------------------------------------------
        ' CValueInf.Equals
        '-------------------------------------------------------------------------
        Public Overloads Function Equals(ByVal objInfo As CValueInf) As Boolean
            ' The argument must not be Nothing; reading .TargetValue inside the With block would
            ' raise NullReferenceException.
            Dim objSrc As CValueInf = CType(objInfo, CValueInf)
            With objSrc
                ' Two entries match when the strings in their CTargetValue objects are equal under
                ' ordinal comparison, for example "A" and "A", but not "A" and "a".
                If Not Me.TargetValue.Equals(.TargetValue) Then
                    Return (False)
                End If
            End With
            objSrc = Nothing
            Return (True)
        End Function
#End Region 'Functions
    End Class
End Namespace
