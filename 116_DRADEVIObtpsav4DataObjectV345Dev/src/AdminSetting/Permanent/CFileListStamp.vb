Imports System
Imports System.Collections.Generic
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent
    ''' <summary>File List Stamp Permanent</summary>
    Public Class CFileListStamp
        ''' <summary>Regist File Stamp List</summary>
        Private myRegistFileStampList As New DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Permanent.Parameter.CRegistFileStampList

        ''' <summary>
        '''Set/get Regist File Stamp List
        ''' </summary>
        ''' <value>Regist File Stamp List</value>
        ''' <returns>Regist File Stamp List</returns>
        Public Property RegistFileStampList() As DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Permanent.Parameter.CRegistFileStampList
            Get
                Return Me.myRegistFileStampList
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Permanent.Parameter.CRegistFileStampList)
                ' Stores the given list itself, not a copy. Nothing here later makes Copy and
                ' Equals throw.
                Me.myRegistFileStampList = value
            End Set
        End Property
        ''' <summary>
        '''Copy this instance and generates a new instance of the same class.
        ''' </summary>
        ''' <returns>class instance</returns>
        Public Function Copy() As CFileListStamp
            Dim tmpCFileListStamp As New CFileListStamp
            With tmpCFileListStamp
                ' The list goes through its own Copy rather than being shared by reference with
                ' the result.
                .RegistFileStampList = Me.RegistFileStampList.Copy()
            End With
            Return tmpCFileListStamp
        End Function
        ''' <summary>
        '''Compare the information of the specified class 
        '''whether those are same or not. 
        ''' </summary>
        ''' <param name="objInfo">class instance</param>
        ''' <returns>True:equal False:not equal</returns>
        Public Function Equals(ByVal objInfo As CFileListStamp) As Boolean
            ' objInfo must not be Nothing. The list's own Equals decides the whole result.
            With objInfo
                If Me.RegistFileStampList.Equals(.RegistFileStampList) = False Then Return False
            End With
            Return True
        End Function
    End Class
End Namespace
