' Pairs two string settings, Auto and OverWrite, with Copy and Equals. Both start as empty
' strings, are copied by plain assignment and are compared with case-sensitive, ordinal
' String.Equals, field by field.
Imports System

Namespace Common

    Public Class CCommonCreateCondition

#Region "Attribute"

        ''' <summary>
        ''' Auto
        ''' </summary>
        Private myAuto As String = ""

        ''' <summary>
        ''' OverWrite
        ''' </summary>
        Private myOverWrite As String = ""

#End Region

#Region "Properties"

        ''' <summary>
        ''' Auto
        ''' </summary>
        Public Property AutoInfo() As String
            Get
                ' The value lives in myAuto but is exposed under the property name AutoInfo, so
                ' anything that reads properties by name, Copy and Equals included, sees AutoInfo.
                Return myAuto
            End Get
            Set(ByVal Value As String)
                myAuto = Value
            End Set
        End Property

        ''' <summary>
        ''' OverWrite
        ''' </summary>
        Public Property OverWrite() As String
            Get
                Return myOverWrite
            End Get
            Set(ByVal Value As String)
                myOverWrite = Value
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
        Public Function Copy() As CCommonCreateCondition
            ' Assigning the strings directly is enough because strings are immutable.
            Dim objDFV41 As New CCommonCreateCondition
            With objDFV41
                .AutoInfo = Me.AutoInfo
                .OverWrite = Me.OverWrite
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
        Public Function Equals(ByVal objInfo As CCommonCreateCondition) As Boolean
            ' objInfo must not be Nothing; AutoInfo is compared before OverWrite, and the first
            ' mismatch returns False, e.g. "ON" against "on" fails.
            With objInfo
                If Me.AutoInfo.Equals(.AutoInfo) = False Then
                    Equals = False
                    Exit Function
                End If
                If Me.OverWrite.Equals(.OverWrite) = False Then
                    Equals = False
                    Exit Function
                End If
            End With
            Equals = True
        End Function
#End Region

    End Class

End Namespace
