' Wraps one registered file stamp list for XML serialization. Copy hands the work to the list's
' own Copy, and Equals hands it to the list's Equals.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
    <XmlType(Namespace:="DataObjectV32.Device.AdminSetting.Permanent")> Public Class CFileListStamp

#Region "Private Fields"

        ' Private Fields
        Private myRegistFileStampList As New CRegistFileStampList

#End Region

#Region "Properties"

        ' Properties
        Public Property RegistFileStampList() As CRegistFileStampList
            Get
                Return myRegistFileStampList
            End Get
            Set(ByVal Value As CRegistFileStampList)
                myRegistFileStampList = Value
            End Set
        End Property

#End Region

#Region "Functions and Subroutines"

        ' Functions and Subroutines

        Public Function Copy() As CFileListStamp
            Dim objInfo As New CFileListStamp
            With objInfo
                ' The copied list replaces the empty list that the new instance's field
                ' initializer created. How deep the copy goes depends on
                ' CRegistFileStampList.Copy.
                .RegistFileStampList = Me.RegistFileStampList.Copy
            End With

            Return objInfo
        End Function

        Public Function Equals(ByVal objInfo As CFileListStamp) As Boolean
            With objInfo
                ' objInfo must not be Nothing, and neither may this instance's list, or
                ' NullReferenceException is thrown.
                If Not Me.RegistFileStampList.Equals(.RegistFileStampList) Then Return False
            End With

            Return True
        End Function

#End Region

    End Class
End Namespace
