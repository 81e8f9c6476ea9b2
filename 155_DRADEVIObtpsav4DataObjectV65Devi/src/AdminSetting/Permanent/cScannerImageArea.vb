' Holds a device's permanent scanner image-area settings: three text values and one nested
' auto-erase object. Copy and Equals both cover all four members. The constructor sets the strings
' to String.Empty and creates the nested object, so a new instance has no Nothing member.
Option Strict On
Option Explicit On
Option Infer Off

Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Permanent.Parameter
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent

    Public Class CScannerImageArea
        Private myAutoOuterErase As String
        Private myAutoErase As CAutoErase
        Private myRepeatAdjust As String
        Private myAdfOuterErase As String

        Public Property AutoOuterErase() As String
            Get
                Return myAutoOuterErase
            End Get
            Set(ByVal value As String)
                myAutoOuterErase = value
            End Set
        End Property

        Public Property AutoErase() As CAutoErase
            Get
                Return myAutoErase
            End Get
            Set(ByVal value As CAutoErase)
                myAutoErase = value
            End Set
        End Property

        Public Property RepeatAdjust() As String
            Get
                Return myRepeatAdjust
            End Get
            Set(ByVal value As String)
                myRepeatAdjust = value
            End Set
        End Property

        Public Property AdfOuterErase() As String
            Get
                Return myAdfOuterErase
            End Get
            Set(ByVal value As String)
                myAdfOuterErase = value
            End Set
        End Property

        ''' <summary>
        ''' Empty strings rather than Nothing let Equals call String.Equals on each text member. Two
        ''' fresh instances are therefore equal exactly when their new CAutoErase objects compare
        ''' equal.
        ''' </summary>
        Public Sub New()
            myAutoOuterErase = String.Empty
            myAutoErase = New CAutoErase()
            myRepeatAdjust = String.Empty
            myAdfOuterErase = String.Empty
        End Sub

        ''' <summary>
        ''' Strings are assigned directly and AutoErase comes from its own Copy; every member must
        ''' be non-Nothing.
        ''' </summary>
        Public Function Copy() As CScannerImageArea
            Dim retObj As New CScannerImageArea
            With retObj
                .AutoOuterErase = AutoOuterErase
                .AutoErase = AutoErase.Copy()
                .RepeatAdjust = RepeatAdjust
                .AdfOuterErase = AdfOuterErase
            End With
            Return retObj
        End Function

        ''' <summary>
        ''' Stops at the first mismatch; text is compared ordinally and case-sensitively, and
        ''' objInfo must not be Nothing.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CScannerImageArea) As Boolean
            With objInfo
                If Not AutoOuterErase.Equals(.AutoOuterErase) Then Return False
                If Not AutoErase.Equals(.AutoErase) Then Return False
                If Not RepeatAdjust.Equals(.RepeatAdjust) Then Return False
                If Not AdfOuterErase.Equals(.AdfOuterErase) Then Return False
            End With
            Return True
        End Function
    End Class

End Namespace
