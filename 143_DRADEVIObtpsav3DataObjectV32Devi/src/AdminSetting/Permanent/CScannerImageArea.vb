' Keeps the scanner image-area settings, three plain strings and one nested CAutoErase object, as
' an XML-serializable node. Copy and Equals go field by field in the same member order.
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter
Namespace AdminSetting.Permanent

    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV32.Device.AdminSetting.Permanent")> _
    Public Class CScannerImageArea


        ''' <summary>
        ''' The strings start empty rather than Nothing, so Equals on a new instance calls
        ''' String.Equals on real objects. Two fresh instances compare equal as long as CAutoErase's
        ''' Equals agrees.
        ''' </summary>
        Private myAutoOuterErase As String = ""
        Private myAutoErase As New CAutoErase
        Private myRepeatAdjust As String = ""
        Private myAdfOuterErase As String = ""

        Public Sub New()

        End Sub

        ''' <summary>
        ''' The strings are shared with the source, which is harmless because strings are immutable.
        ''' Only AutoErase goes through its own Copy.
        ''' </summary>
        Public Function Copy() As CScannerImageArea
            Dim outPut As New CScannerImageArea
            With outPut
                .AutoOuterErase = Me.AutoOuterErase
                .AutoErase = Me.AutoErase.Copy
                .RepeatAdjust = Me.RepeatAdjust
                .AdfOuterErase = Me.AdfOuterErase
            End With
            Return outPut
        End Function

        ''' <summary>
        ''' Stops at the first differing member. String checks are ordinal and case-sensitive. Any
        ''' member left as Nothing on this instance, or a Nothing objInfo, throws
        ''' NullReferenceException.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CScannerImageArea) As Boolean
            With objInfo
                If Me.AutoOuterErase.Equals(.AutoOuterErase) = False Then
                    Return False
                End If
                If Me.AutoErase.Equals(.AutoErase) = False Then
                    Return False
                End If
                If Me.RepeatAdjust.Equals(.RepeatAdjust) = False Then
                    Return False
                End If
                If Me.AdfOuterErase.Equals(.AdfOuterErase) = False Then
                    Return False
                End If
            End With
            Return True
        End Function

        Public Property AutoOuterErase() As String
            Get
                Return Me.myAutoOuterErase
            End Get
            Set(ByVal value As String)
                Me.myAutoOuterErase = value
            End Set
        End Property

        Public Property AutoErase() As CAutoErase
            Get
                Return Me.myAutoErase
            End Get
            Set(ByVal value As CAutoErase)
                Me.myAutoErase = value
            End Set
        End Property

        Public Property RepeatAdjust() As String
            Get
                Return Me.myRepeatAdjust
            End Get
            Set(ByVal value As String)
                Me.myRepeatAdjust = value
            End Set
        End Property
        Public Property AdfOuterErase() As String
            Get
                Return Me.myAdfOuterErase
            End Get
            Set(ByVal value As String)
                Me.myAdfOuterErase = value
            End Set
        End Property

    End Class

End Namespace
