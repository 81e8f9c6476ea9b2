Namespace AdminSetting.Permanent.Parameter
    ''' <summary>
    ''' SSFC╚©Ž▐─┌╚▌
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CSsfcAuthInfo
        ''' <summary>┬ĪŽ╚┤°╦═«ĪėĪäĪäĪäĪäĪäĪäĪäĪäĪäĪä</summary>
        Private myAuthServerInfo As CAuthServerInfo
        ''' <summary>═Čį╩ų╩ōŅňĪėĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪä</summary>
        Private myIdentificationCodeList As CIdentificationCodeList

        ''' <summary>┬ĪŽ╚┤°╦═«Ž╚<summary>
        Public Property AuthServerInfo() As CAuthServerInfo
            Get
                Return myAuthServerInfo
            End Get
            Set(ByVal value As CAuthServerInfo)
                myAuthServerInfo = value
            End Set
        End Property

        ''' <summary>═Čį╩ų╩ōŅň<summary>
        Public Property IdentificationCodeList() As CIdentificationCodeList
            Get
                Return myIdentificationCodeList
            End Get
            Set(ByVal value As CIdentificationCodeList)
                myIdentificationCodeList = value
            End Set
        End Property

        ''' <summary>
        ''' ╣╣ū„║»╩²
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Both members are created up front. Copy and Equals call into them without a null
            ' check, so setting either property to Nothing makes those calls throw.
            myAuthServerInfo = New CAuthServerInfo()
            myIdentificationCodeList = New CIdentificationCodeList()
        End Sub
        ''' <summary>
        ''' ┐─┬Ī
        ''' </summary>
        ''' <returns>┐─┬ĪŽ±</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CSsfcAuthInfo
            Dim objInfo As New CSsfcAuthInfo
            With objInfo
                ' Each member is taken through its own Copy rather than sharing the same instance
                ' with the source.
                .AuthServerInfo = AuthServerInfo.Copy()
                .IdentificationCodeList = IdentificationCodeList.Copy()
            End With

            Return objInfo
        End Function

        ''' <summary>
        ''' ▒╚╝█
        ''' </summary>
        ''' <param name="objInfo">▒╚╝ĪŽ±</param>
        ''' <returns>▒╚╝ĪŲ„╣¹</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CSsfcAuthInfo) As Boolean
            ' A Nothing argument throws NullReferenceException here instead of returning False.
            With objInfo
                If Not AuthServerInfo.Equals(.AuthServerInfo) Then Return False
                If Not IdentificationCodeList.Equals(.IdentificationCodeList) Then Return False
            End With

            Return True
        End Function

    End Class

End Namespace
