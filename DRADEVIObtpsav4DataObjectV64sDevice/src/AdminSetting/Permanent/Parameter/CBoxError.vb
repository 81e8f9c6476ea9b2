' Holds two text settings, Over4Digit and UnregisteredBox, both starting empty; Copy duplicates
' them, and Equals compares them in that order.
Namespace AdminSetting.Permanent.Parameter
Public Class CBoxError

#Region "<<Const>>"
#End Region

#Region "<<Variable>>"
    Private myOver4Digit As String
    Private myUnregisteredBox As String
#End Region

#Region "<<Properties>>"
    Public Property Over4Digit() As String
        Get
            Return Me.myOver4Digit
        End Get
        Set(ByVal value As String)
            Me.myOver4Digit = value
        End Set
    End Property

    Public Property UnregisteredBox() As String
        Get
            Return Me.myUnregisteredBox
        End Get
        Set(ByVal value As String)
            Me.myUnregisteredBox = value
        End Set
    End Property
#End Region

#Region "<<Constructor>>"
    ''' <summary>
    ''' Empty strings rather than Nothing keep Equals usable on a newly built instance.
    ''' </summary>
    Public Sub New()
        Me.myOver4Digit = ""
        Me.myUnregisteredBox = ""
    End Sub

#End Region

#Region "<<Methods>>"
    Public Function Copy() As CBoxError
        Dim objCopy As New CBoxError
        With objCopy
            .Over4Digit = Me.Over4Digit
            .UnregisteredBox = Me.UnregisteredBox
        End With
        Copy = objCopy
    End Function

    ''' <summary>
    ''' Each comparison is ordinal and case-sensitive and stops at the first mismatch; objInfo and
    ''' both fields on this side must be non-Nothing, since the calls dereference them directly.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CBoxError) As Boolean
        With objInfo
            If Not Me.Over4Digit.Equals(.Over4Digit) Then Return False
            If Not Me.UnregisteredBox.Equals(.UnregisteredBox) Then Return False
        End With
        Return True
    End Function
#End Region
End Class
End Namespace
