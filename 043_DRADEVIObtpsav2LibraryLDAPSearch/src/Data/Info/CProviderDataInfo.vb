' Holds one directory provider's connection settings, which CProviderDataController fills from a
' registry slot and writes back to one; Copy makes an independent duplicate.
Namespace Data.Info
    '+--------------------------------------------------------------------------------------
    ' Class Name: CProviderDataInfo
    ' Function: 
    ' Create Date: Oct/21/2005
    ' Modify Date: Dec/20/2006
    ' Modify Date: Feb/4/2013
    '+--------------------------------------------------------------------------------------
    Public Class CProviderDataInfo
        Public DirName As String
        Public ServerAddress As String
        Public SerchRoot As String
        Public PortNumber As String
        Public MaxHitNumber As Integer
        Public Timeout As Integer
        Public Auth As String
        Public UserName As String
        ''' <summary>
        ''' Holds the decrypted password in memory; encryption happens only when the controller
        ''' writes it to the registry.
        ''' </summary>
        Public Password As String
        Public SSL As Integer
        Public DomainName As String

        ''' <summary>
        ''' Copies each field one at a time; all of them are strings or integers, so the copy shares
        ''' no mutable state and changing it leaves the original as it was.
        ''' </summary>
        Public Function Copy() As CProviderDataInfo
            Dim cDataInfo As New CProviderDataInfo
            With cDataInfo
                .DirName = Me.DirName
                .ServerAddress = Me.ServerAddress
                .SerchRoot = Me.SerchRoot
                .PortNumber = Me.PortNumber
                .MaxHitNumber = Me.MaxHitNumber
                .Timeout = Me.Timeout
                .Auth = Me.Auth
                .UserName = Me.UserName
                .Password = Me.Password
                .SSL = Me.SSL
                .DomainName = Me.DomainName
            End With
            Return cDataInfo
        End Function
    End Class

    
End Namespace
