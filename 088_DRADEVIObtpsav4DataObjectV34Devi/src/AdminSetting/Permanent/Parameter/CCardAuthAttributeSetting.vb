' Bundles three card-specific child settings (Ssfc, LegicPid, MifarePid), each created as a new
' instance so the getters start non-null. Copy gives the new instance each child's own Copy
' instead of the same reference. Equals compares the children in that order and returns False at
' the first mismatch.
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter

''' <summary>
''' カード認証設定内の属性 CCardAuthAttributeSetting
''' </summary>
Public Class CCardAuthAttributeSetting
    Private mySsfc As New CSsfc
    Private myLegicPid As New CLegicPid
    Private myMifarePid As New CMifarePid

    Public Property Ssfc() As CSsfc
        Get
            Return mySsfc
        End Get
        Set(ByVal Value As CSsfc)
            mySsfc = Value
        End Set
    End Property

    Public Property LegicPid() As CLegicPid
        Get
            Return myLegicPid
        End Get
        Set(ByVal Value As CLegicPid)
            myLegicPid = Value
        End Set
    End Property

    Public Property MifarePid() As CMifarePid
        Get
            Return myMifarePid
        End Get
        Set(ByVal Value As CMifarePid)
            myMifarePid = Value
        End Set
    End Property

    ''' <summary>
    ''' Copy this instance of CCardAuthAttributeSetting to other instance
    ''' </summary>
    ''' <returns>Other instance</returns>
    Public Function Copy() As CCardAuthAttributeSetting
        Dim Other As CCardAuthAttributeSetting = New CCardAuthAttributeSetting
        With Other
            ' The order here matches Equals below; a child added to the class needs a line in both
            ' methods.
            .Ssfc = Me.Ssfc.Copy
            .LegicPid = Me.LegicPid.Copy
            .MifarePid = Me.MifarePid.Copy
        End With
        Return Other
    End Function

    ''' <summary>
    ''' Compare this instance with other instance of CCardAuthAttributeSetting 
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CCardAuthAttributeSetting) As Boolean
        ' An objInfo of Nothing throws NullReferenceException. A child set to Nothing on this side
        ' also throws once its Equals is reached.
        With objInfo
            If Not Me.Ssfc.Equals(.Ssfc) Then Return False
            If Not Me.LegicPid.Equals(.LegicPid) Then Return False
            If Not Me.MifarePid.Equals(.MifarePid) Then Return False
        End With
        Return True
    End Function

End Class
End Namespace
