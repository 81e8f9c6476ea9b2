' Wraps a single registered file stamp list so that it can be copied and compared as one unit.
' Both operations delegate entirely to the list's own Copy and Equals.
Imports System
Imports System.Collections.Generic


Namespace AdminSetting.Permanent

    ''' <summary>File List Stamp</summary>
    Public Class CFileListStamp

#Region "Member Variable"
        Private myRegistFileStampList As New Device.AdminSetting.Permanent.Parameter.CRegistFileStampList()
#End Region

#Region "Property"
        ''' <summary>Registered File - File Stamp List</summary>
        Public Property RegistFileStampList() As Device.AdminSetting.Permanent.Parameter.CRegistFileStampList
            Get
                Return myRegistFileStampList
            End Get
            Set(ByVal Value As Device.AdminSetting.Permanent.Parameter.CRegistFileStampList)
                myRegistFileStampList = Value
            End Set
        End Property
#End Region

#Region "Method"
        ''' <summary>コピー</summary>
        Public Overloads Function Copy() As CFileListStamp
            Dim objInfo As New CFileListStamp()
            With objInfo
                ' The default list created for the new instance is replaced by the result of this
                ' list's Copy, not by the reference held here.
                .RegistFileStampList = Me.RegistFileStampList.Copy()
            End With
            Return objInfo
        End Function

        ''' <summary>比較</summary>
        Public Overloads Function Equals(ByVal objInfo As CFileListStamp) As Boolean
            With objInfo
                ' Equality is decided wholly by the list's Equals. objInfo must not be Nothing,
                ' because its member is read.
                If Me.RegistFileStampList.Equals(.RegistFileStampList) = False Then _
                    Return False
            End With
            Return True
        End Function
#End Region

    End Class

End Namespace
