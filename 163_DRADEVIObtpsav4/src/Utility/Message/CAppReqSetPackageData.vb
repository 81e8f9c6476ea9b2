' Request message asking a device to apply package data, written by XmlSerializer under the type
' name AppReqSetPackageData. Its public fields become elements, and the defaults describe an Add
' of CSV file 1 with StartFlag On unless the caller changes them.
Imports System.Xml.Serialization

Namespace Utility.Message

    <XmlType(TypeName:="AppReqSetPackageData")> _
    Public Class CAppReqSetPackageData

        Public OperatorInfo As New COperatorInfo
        Public LockKey As String
        ' Sent in place of LockKey when the device is to check for active jobs; left out when False.
        Public ActiveJobCheck As Boolean
        Public RequestItem As RequestItemEnum
        Public ReportInfo As New CReportInfo
        Public Operation As OperationEnum = OperationEnum.Add
        Public FileFormat As FileFormatEnum = FileFormatEnum.Csv
        Public StartFlag As StartFlagEnum = StartFlagEnum.On
        Public FileID As Integer = 1

        ''' <summary>
        ''' XmlSerializer finds this method by its ShouldSerialize name and calls it to decide
        ''' whether ActiveJobCheck is written.
        ''' </summary>
        Public Function ShouldSerializeActiveJobCheck() As Boolean
            Return ActiveJobCheck
        End Function

        Public Enum RequestItemEnum
            UserAuth
            BiometricAuthData
            CardAuthData
            Track
            Abbr
            GroupAbbr
            ProgramKey
            AbbrSmime
            ProgramSmime
            Photo
            UserBox
        End Enum

        Public Enum OperationEnum
            Add
            Change
            Delete
        End Enum

        Public Enum FileFormatEnum
            Csv
            Xml
        End Enum

        Public Enum StartFlagEnum
            ''' <summary>
            ''' Enum values are serialized by member name, so this one is written as "On"; the
            ''' brackets only allow the keyword to be used as a name.
            ''' </summary>
            [On]
            Off
        End Enum
    End Class
End Namespace
