Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent

''' <summary>
''' Id Set XMLタグの内容をデシリアライズするクラス
''' </summary>
Public Class CTsiInf

    Private myEnable As String = "False"

    ''' <summary>
    ''' Starts as "Print", unlike CTsi, so a fresh CTsiInf and a fresh CTsi hold different
    ''' NotExistSpecifiedBox values.
    ''' </summary>
    Private myNotExistSpecifiedBox As String = "Print"

    ''' <summary>
    ''' Holds a single setting, exposed under the name SetTsiInf, where CTsi holds a collection.
    ''' </summary>
    Private myTsiSetting As New CTsiSetting

    ''' <summary>
    ''' Id Set Use
    ''' </summary>
    Public Property Enable() As String
        Get
            Return myEnable
        End Get
        Set(ByVal Value As String)
            myEnable = Value
        End Set
    End Property

    ''' <summary>
    ''' Not Registered Destination  XMLタグの内容をデシリアライズする
    ''' </summary>
    Public Property NotExistSpecifiedBox() As String
        Get
            Return myNotExistSpecifiedBox
        End Get
        Set(ByVal Value As String)
            myNotExistSpecifiedBox = Value
        End Set
    End Property

    ''' <summary>
    ''' Set on Id Set XMLタグの内容をデシリアライズする
    ''' </summary>
    Public Property SetTsiInf() As CTsiSetting
        Get
            Return myTsiSetting
        End Get
        Set(ByVal Value As CTsiSetting)
            myTsiSetting = Value
        End Set
    End Property

    ''' <summary>
    ''' Copy this instance of CTsiInf to other instance
    ''' </summary>
    ''' <returns>Other instance</returns>
    Public Function Copy() As CTsiInf
        Dim Other As CTsiInf = New CTsiInf
        With Other
            .Enable = Me.Enable
            .NotExistSpecifiedBox = Me.NotExistSpecifiedBox
            ' The setting is duplicated through its own Copy and is not shared with the new
            ' instance.
            .SetTsiInf = Me.SetTsiInf.Copy
        End With
        Return Other
    End Function

    ''' <summary>
    ''' Compare this instance with other instance of CTsiInf 
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CTsiInf) As Boolean
        ' The checks run in field order and stop at the first mismatch. A Nothing argument throws
        ' NullReferenceException.
        With objInfo
            If Not Me.Enable.Equals(.Enable) Then Return False
            If Not Me.NotExistSpecifiedBox.Equals(.NotExistSpecifiedBox) Then Return False
            If Not Me.SetTsiInf.Equals(.SetTsiInf) Then Return False
        End With
        Return True
    End Function

End Class
End Namespace
