Imports System.Windows.Forms
Imports CardPluginLibrary
Imports FuncDecode.clsDec
Imports RTUAFileLib.Common

''' <summary>
''' Declares a public class with no members, fields or behavior.
''' </summary>
Public Class Class1

End Class
