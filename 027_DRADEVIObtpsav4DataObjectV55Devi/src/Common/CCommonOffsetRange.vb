' Represents a start and a length as strings, empty by default; CCommonObtainCondition and
' CCommonRequestPageCondition embed it and depend on its Copy and typed Equals for their own
' duplication and comparison.
Namespace Common
    Public Class CCommonOffsetRange
#Region "メンバー変数・プロパティ"
        Private myStart As String = ""
        Public Property Start() As String
            Get
                Return Me.myStart
            End Get
            Set(ByVal value As String)
                Me.myStart = value
            End Set
        End Property
        Private myLength As String = ""
        Public Property Length() As String
            Get
                Return Me.myLength
            End Get
            Set(ByVal value As String)
                Me.myLength = value
            End Set
        End Property
#End Region

        Public Sub New()
        End Sub

        ''' <summary>
        ''' Returns a separate range, letting container objects duplicate it without sharing.
        ''' </summary>
        Public Function Copy() As CCommonOffsetRange
            Dim objCopy As New CCommonOffsetRange()
            With objCopy
                .Start = Me.Start
                .Length = Me.Length
            End With
            Return objCopy
        End Function

        ''' <summary>
        ''' No numeric parsing: Start "0" with Length "10" equals another range only if it also
        ''' holds exactly "0" and "10".
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CCommonOffsetRange) _
                                            As [Boolean]
            With objInfo
                If Me.Start.Equals(.Start) = False Then
                    Return False
                End If
                If Me.Length.Equals(.Length) = False Then
                    Return False
                End If
            End With
            Return True
        End Function
    End Class
End Namespace
