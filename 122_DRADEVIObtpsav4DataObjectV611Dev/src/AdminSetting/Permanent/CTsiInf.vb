Namespace AdminSetting.Permanent
''' <summary>
''' TSI Information class
''' </summary>
''' <remarks></remarks>
Public Class CTsiInf

#Region "Constructor"

    ''' <summary>
    ''' These defaults differ from CTsi. NotExistSpecifiedBox starts as "Print" rather than empty,
    ''' and SetTsiInf starts as a fresh CTsiSetting so Copy and Equals can call into it.
    ''' </summary>
    Public Sub New()

        'Default
        myEnable = "False"
        myNotExistSpecifiedBox = "Print"
        myTsiSetting = New Parameter.CTsiSetting
    End Sub

#End Region

#Region "Function"

    ''' <summary>
    ''' Copy
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Copy() As CTsiInf
        Dim objNewObj As New CTsiInf

        With objNewObj
            .Enable = Me.Enable
            .NotExistSpecifiedBox = Me.NotExistSpecifiedBox
            ' The single setting is duplicated through its own Copy rather than sharing the
            ' reference with this record.
            .SetTsiInf = Me.SetTsiInf.Copy
        End With

        Return objNewObj
    End Function

    ''' <summary>
    ''' Equals
    ''' </summary>
    ''' <param name="objInfo"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Equals(ByVal objInfo As CTsiInf) As Boolean

        ' objInfo and every field of this object must be non-Nothing. Enable is compared first,
        ' and the first mismatch returns False.
        With objInfo
            If Not Me.Enable.Equals(.Enable) Then Return False
            If Not Me.NotExistSpecifiedBox.Equals(.NotExistSpecifiedBox) Then Return False
            If Not Me.SetTsiInf.Equals(.SetTsiInf) Then Return False
        End With
        Return True
    End Function

#End Region

#Region "Properties"


    Private myEnable As String
    Private myNotExistSpecifiedBox As String
    Private myTsiSetting As Parameter.CTsiSetting

    ''' <summary>
    ''' TSI Information enable/disable setting
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Enable() As String
        Get
            Return myEnable
        End Get
        Set(ByVal Value As String)
            myEnable = Value
        End Set
    End Property

    ''' <summary>
    ''' Setting if not exist specified Box at Communication Management Report
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property NotExistSpecifiedBox() As String
        Get
            Return myNotExistSpecifiedBox
        End Get
        Set(ByVal Value As String)
            myNotExistSpecifiedBox = Value
        End Set
    End Property

    ''' <summary>
    ''' TSI Information setting
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property SetTsiInf() As Parameter.CTsiSetting
        Get
            Return myTsiSetting
        End Get
        Set(ByVal Value As Parameter.CTsiSetting)
            myTsiSetting = Value
        End Set
    End Property

#End Region

End Class
End Namespace
