Namespace ABU.Data.Info

    ''' <summary>
    ''' One address book entry (one-touch key) of the first-version data.
    ''' </summary>
    Public Class Abbr
        ''' <summary>True when the slot holds an entry</summary>
        Public Property Entry As Boolean
        Public Property EditFlag As Common.CEnumDefine.EDirtyFlag = Common.CEnumDefine.EDirtyFlag.Empty
        Public Property AbbrNo As String = ""
        Public Property Name As String = ""
        Public Property SearchKey As String = ""
        Public Property WellUse As String = ""
        ''' <summary>Send mode name (Common.Const.V1.CAbbr: Email, Ftp, Smb, Box, Fax, Ifax)</summary>
        Public Property SendMode As String = ""
        Public Property AddressInfo As New Parameter.CAddressInfo
        Public Property EmailInfo As New Parameter.CEmailSendMode
        Public Property SendBasic As New Parameter.CSendBasicMode
    End Class

    ''' <summary>
    ''' One group entry: a name and the address book numbers it sends to.
    ''' </summary>
    Public Class Group
        Public Property Entry As Boolean
        Public Property EditFlag As Common.CEnumDefine.EDirtyFlag = Common.CEnumDefine.EDirtyFlag.Empty
        Public Property GroupAbbrNo As String = ""
        Public Property Name As String = ""
        Public Property SendGroup As ABU.[Const].ABUEnum.ESendGroup
        Public Property AbbrNoList As String() = New String() {}
    End Class

    ''' <summary>
    ''' One program key: a stored destination with its scan and send settings; each mode setting
    ''' holds a further set of those settings.
    ''' </summary>
    Public Class ProgramKey
        Public Property Entry As Boolean
        Public Property EditFlag As Common.CEnumDefine.EDirtyFlag = Common.CEnumDefine.EDirtyFlag.Empty
        Public Property KeyNo As String = ""
        Public Property Name As String = ""
        Public Property SendMode As String = ""
        Public Property SendGroup As ABU.[Const].ABUEnum.ESendGroup
        Public Property AbbrNo As String = ""
        Public Property GroupAbbrNo As String = ""
        Public Property AddressInfo As New Parameter.CAddressInfo
        Public Property SendBasic As New Parameter.CSendBasicMode
        Public Property OriginalBasicMode As New Parameter.COriginalBasicMode
        Public Property SendDetailMode As New Parameter.CSendDetailMode
        Public Property ModeSetting As Parameter.CModeSetting() = New Parameter.CModeSetting() {}
    End Class

End Namespace
