' Describes a page request as a type string, a CCommonOffsetRange and a specified page string. The
' constructor creates the range, Copy clones it through CCommonOffsetRange.Copy, and Equals
' compares it through that class's typed Equals, so the range takes part by value in both
' operations.
Namespace Common
    Public Class CCommonRequestPageCondition
#Region "メンバー変数・プロパティ"
        Private myType As String = ""
        Public Property Type() As String
            Get
                Return Me.myType
            End Get
            Set(ByVal value As String)
                Me.myType = value
            End Set
        End Property
        ''' <summary>
        ''' The setter takes any reference, including Nothing; Copy and Equals assume it is set, as
        ''' the constructor ensures for new objects.
        ''' </summary>
        Private myRequestRange As CCommonOffsetRange
        Public Property RequestRange() As CCommonOffsetRange
            Get
                Return Me.myRequestRange
            End Get
            Set(ByVal value As CCommonOffsetRange)
                Me.myRequestRange = value
            End Set
        End Property
        Private mySpecifiedPage As String = ""
        Public Property SpecifiedPage() As String
            Get
                Return Me.mySpecifiedPage
            End Get
            Set(ByVal value As String)
                Me.mySpecifiedPage = value
            End Set
        End Property
#End Region

        Public Sub New()
            myRequestRange = New CCommonOffsetRange
        End Sub

        Public Function Copy() As CCommonRequestPageCondition
            Dim objCopy As New CCommonRequestPageCondition()
            With objCopy
                .Type = Me.Type
                ' Without .Copy the duplicate would share this range object, and a change to its
                ' Start or Length would show up in both.
                .RequestRange = Me.RequestRange.Copy
                .SpecifiedPage = Me.SpecifiedPage
            End With
            Return objCopy
        End Function

        Public Overloads Function Equals(ByVal objInfo As CCommonRequestPageCondition) _
                                            As [Boolean]
            With objInfo
                If Me.Type.Equals(.Type) = False Then
                    Return False
                End If
                If Me.RequestRange.Equals(.RequestRange) = False Then
                    Return False
                End If
                ' SpecifiedPage is last, so it is only compared once Type and both range strings
                ' already match.
                If Me.SpecifiedPage.Equals(.SpecifiedPage) = False Then
                    Return False
                End If
            End With
            Return True
        End Function
    End Class
End Namespace
