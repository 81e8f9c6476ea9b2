Namespace Utility
''' <summary>This class define application constant value.</summary>
Public Class CConst
    ''' <summary>Application Name</summary>
    Public Const APP_NAME As String = "psa2"
    Public Const HELP_FILENAME As String = "AdminToolHelp.chm"
    Public Shared HELP_FOLDER As String = "{0}\Help"
    Public Shared APP_PATH As String = Application.StartupPath

    ''' <summary>Card Type definition.</summary>
    Public Enum HIDCardTypes
        ''' <summary>H10301 Card Type.</summary>
        ECardType_H10301 = 1
        ''' <summary>H10302 Card Type.</summary>
        ECardType_H10302 = 2
        ''' <summary>H10304 Card Type.</summary>
        ECardType_H10304 = 3
    End Enum

    ''' <summary>
    ''' Runs once, after APP_PATH is set. It turns HELP_FOLDER into the full path of the help file
    ''' itself, which uses up the format placeholder.
    ''' </summary>
    Shared Sub New()
        HELP_FOLDER = String.Format(HELP_FOLDER, APP_PATH + "\plugins\PSDA\runtime\") + "\" + HELP_FILENAME
    End Sub

End Class
End Namespace
