' Stores two string options, AutoInfo and OverWrite, as a small value object. Both start as empty
' strings from the constructor. Copy duplicates the two values into a new instance, and the typed
' Equals compares them ordinally.
Namespace Common
Public Class CCommonCreateCondition

#Region "Define"
    Private myAuto As String 'Auto
    Private myOverWrite As String 'Overwrite
#End Region

#Region "Property"

    'Auto
    Public Property AutoInfo() As String
        Get
            Return Me.myAuto
        End Get
        Set(ByVal value As String)
            Me.myAuto = value
        End Set
    End Property

    'Overwrite
    Public Property OverWrite() As String
        Get
            Return Me.myOverWrite
        End Get
        Set(ByVal value As String)
            Me.myOverWrite = value
        End Set
    End Property

#End Region

#Region "Construtor"
    ''' <summary>
    ''' Empty strings rather than Nothing let Equals call String.Equals on a new instance without
    ''' throwing.
    ''' </summary>
    Public Sub New()
        Me.myAuto = ""
        Me.myOverWrite = ""
    End Sub

#End Region

#Region "Method"

    ''' <summary>
    ''' Copies the two strings into a new instance. Strings cannot change in place, so later edits
    ''' to either object do not affect the other.
    ''' </summary>
    Public Function Copy() As CCommonCreateCondition
        Dim objInfo As New CCommonCreateCondition()
        With objInfo
            'Auto
            .AutoInfo = Me.AutoInfo
            'Overwrite
            .OverWrite = Me.OverWrite
        End With
        Return objInfo
    End Function

    ''' <summary>
    ''' Returns False if either string differs ordinally, for example "1" against "1 ". A field of
    ''' this instance set to Nothing throws NullReferenceException.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CCommonCreateCondition) As Boolean
        With objInfo
            'Auto
            If Not Me.AutoInfo.Equals(.AutoInfo) Then
                Return False
            End If
            'Overwrite
            If Not Me.OverWrite.Equals(.OverWrite) Then
                Return False
            End If

            Return True
        End With
    End Function

#End Region
End Class
End Namespace
