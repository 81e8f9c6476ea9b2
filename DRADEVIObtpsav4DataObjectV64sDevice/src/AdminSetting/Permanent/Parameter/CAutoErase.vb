' Holds three text settings, Enable, Type and Density. Enable starts as the text "False" and the
' other two start empty. Copy duplicates all three, and Equals compares them in order. Enable has
' no Boolean helper, so its value is never interpreted here.
Namespace AdminSetting.Permanent.Parameter
Public Class CAutoErase

#Region "<<Const>>"
#End Region

#Region "<<Variable>>"
    Private myEnable As String
    Private myType As String
    Private myDensity As String
#End Region

#Region "<<Properties>>"
    Public Property Enable() As String
        Get
            Return Me.myEnable
        End Get
        Set(ByVal value As String)
            Me.myEnable = value
        End Set
    End Property

    Public Property Type() As String
        Get
            Return Me.myType
        End Get
        Set(ByVal value As String)
            Me.myType = value
        End Set
    End Property

    Public Property Density() As String
        Get
            Return Me.myDensity
        End Get
        Set(ByVal value As String)
            Me.myDensity = value
        End Set
    End Property

#End Region

#Region "<<Constructor>>"
    Public Sub New()
        ' Uses "False", not "Off", so this flag is spelled differently from the On/Off flag in
        ' CAutoPowerOff.
        Me.myEnable = "False"
        Me.myType = ""
        Me.myDensity = ""
    End Sub
#End Region

#Region "<<Methods>>"
    Public Function Copy() As CAutoErase
        Dim objCopy As New CAutoErase
        With objCopy
            .Enable = Me.Enable
            .Type = Me.Type
            .Density = Me.Density
        End With
        Copy = objCopy
    End Function

    ''' <summary>
    ''' String.Equals is ordinal, so "False" and "false" differ; objInfo and each field on this side
    ''' must be non-Nothing.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CAutoErase) As Boolean
        With objInfo
            If Not Me.Enable.Equals(.Enable) Then Return False
            If Not Me.Type.Equals(.Type) Then Return False
            If Not Me.Density.Equals(.Density) Then Return False
        End With
        Return True
    End Function
#End Region
End Class
End Namespace
