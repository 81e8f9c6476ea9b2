' Describes how entries are obtained: a Type string, a SpecifiedNo string and two ranges,
' OffsetRange and IndexRange, both of type CCommonOffsetRange. Strings are copied by assignment,
' and the two ranges go through CCommonOffsetRange.Copy and Equals. Each range field starts as its
' own new instance, so the two ranges are independent objects from construction.
Imports System

Namespace Common

    Public Class CCommonObtainCondition

#Region "Attribute"

        ''' <summary>
        ''' Type
        ''' </summary>
        Private myType As String = ""

        ''' <summary>
        ''' OffsetRange
        ''' </summary>
        Private myOffsetRange As New CCommonOffsetRange

        ''' <summary>
        ''' SpecifiedNo
        ''' </summary>
        Private mySpecifiedNo As String = ""

        ''' <summary>
        ''' IndexRange
        ''' </summary>
        Private myIndexRange As New CCommonOffsetRange

#End Region

#Region "Properties"

        ''' <summary>
        ''' Type
        ''' </summary>
        Public Property Type() As String
            Get
                Return myType
            End Get
            Set(ByVal Value As String)
                myType = Value
            End Set
        End Property

        ''' <summary>
        ''' OffsetRange
        ''' </summary>
        Public Property OffsetRange() As CCommonOffsetRange
            Get
                Return myOffsetRange
            End Get
            Set(ByVal Value As CCommonOffsetRange)
                myOffsetRange = Value
            End Set
        End Property

        ''' <summary>
        ''' SpecifiedNo
        ''' </summary>
        Public Property SpecifiedNo() As String
            Get
                Return mySpecifiedNo
            End Get
            Set(ByVal Value As String)
                mySpecifiedNo = Value
            End Set
        End Property

        ''' <summary>
        ''' IndexRange
        ''' </summary>
        Public Property IndexRange() As CCommonOffsetRange
            Get
                Return myIndexRange
            End Get
            Set(ByVal Value As CCommonOffsetRange)
                myIndexRange = Value
            End Set
        End Property

#End Region

#Region "Constractor"

        ''' <summary>
        ''' Constructor
        ''' </summary>
        Public Sub New()

        End Sub

#End Region

#Region "Copy"
        ''' <summary>
        ''' Copy Function
        ''' </summary>
        Public Function Copy() As CCommonObtainCondition
            ' The two range children are replaced with CCommonOffsetRange.Copy results instead of
            ' this instance's references, while the strings are assigned directly. A range set to
            ' Nothing makes this throw.
            Dim objDFV41 As New CCommonObtainCondition
            With objDFV41
                .Type = Me.Type
                .OffsetRange = Me.OffsetRange.Copy
                .SpecifiedNo = Me.SpecifiedNo
                .IndexRange = Me.IndexRange.Copy
            End With
            Copy = objDFV41
        End Function
#End Region

#Region "Equals"
        ''' <summary>
        ''' Equals Function
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        Public Function Equals(ByVal objInfo As CCommonObtainCondition) As Boolean
            ' objInfo must not be Nothing; the order is Type, OffsetRange, SpecifiedNo,
            ' IndexRange, and the first mismatch returns False. The strings compare exactly, so
            ' SpecifiedNo "5" differs from "05".
            With objInfo
                If Me.Type.Equals(.Type) = False Then
                    Equals = False
                    Exit Function
                End If
                If Me.OffsetRange.Equals(.OffsetRange) = False Then
                    Equals = False
                    Exit Function
                End If
                If Me.SpecifiedNo.Equals(.SpecifiedNo) = False Then
                    Equals = False
                    Exit Function
                End If
                If Me.IndexRange.Equals(.IndexRange) = False Then
                    Equals = False
                    Exit Function
                End If
            End With
            ' Reached only when both strings and both ranges matched.
            Equals = True
        End Function
#End Region

    End Class

End Namespace
