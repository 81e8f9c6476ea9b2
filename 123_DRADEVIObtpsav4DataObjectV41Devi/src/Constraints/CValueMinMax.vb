' Holds a pair of Long bounds, Min and Max, used as the range holder inside CTargetInf and
' CTriggerInf. Both bounds start at 0. Copy returns a new object with the same pair, and Equals
' treats two ranges as equal only when both bounds match.
Imports System.Xml.Serialization

Namespace Constraints
    <XmlType(Namespace:="DataObjectV41.Device.Constraints")> _
    Public Class CValueMinMax
        '--------------------------------------------------------------------
        ' Declaration
        '--------------------------------------------------------------------
        Private myMin As Long = 0
        ''' <summary>
        ''' Both bounds default to 0, so a new range is 0..0 and equals any other newly created
        ''' range.
        ''' </summary>
        Private myMax As Long = 0
        ''' <summary>
        ''' The setters store any value; nothing here orders Min and Max, so a Min above Max is kept
        ''' as given.
        ''' </summary>
        Public Property Min() As Long
            Get
                Return myMin
            End Get
            Set(ByVal Value As Long)
                myMin = Value
            End Set
        End Property
        Public Property Max() As Long
            Get
                Return myMax
            End Get
            Set(ByVal Value As Long)
                myMax = Value
            End Set
        End Property
#Region "Constructor/Destructor"
        '=========================================================================
        ' Constructor/Destructor
        '=========================================================================
        '-------------------------------------------------------------------------
        ' CValueMinMax.New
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
        ' CValueMinMax.Copy
        '-------------------------------------------------------------------------
        Public Overloads Function Copy() As CValueMinMax
            Dim myDstInf As New CValueMinMax()
            With myDstInf
                ' Long is a value type, so copying the two fields gives a fully independent copy.
                .Min = Me.Min
                .Max = Me.Max
            End With
            Return (myDstInf)
        End Function
        '-------------------------------------------------------------------------
        ' CValueMinMax.Equals
        '-------------------------------------------------------------------------
        Public Overloads Function Equals(ByVal objInfo As CValueMinMax) As Boolean
            ' The argument must not be Nothing; reading .Min inside the With block would raise
            ' NullReferenceException.
            Dim objSrc As CValueMinMax = CType(objInfo, CValueMinMax)
            With objSrc
                If Not Me.Min.Equals(.Min) Then
                    Return (False)
                End If
                ' Max is checked only after Min matches; for 0..10 against 0..20, this is the
                ' check that returns False.
                If Not Me.Max.Equals(.Max) Then
                    Return (False)
                End If
            End With
            objSrc = Nothing
            Return (True)
        End Function
#End Region 'Functions
    End Class
End Namespace
