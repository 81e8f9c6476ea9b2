' Wraps a single tray setting collection so it can be copied and compared as one unit. Copy
' returns a new wrapper holding the collection's own Copy, and Equals returns exactly what the
' collection's Equals reports.
Imports System
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common


Namespace AdminSetting.Permanent

    '/---------------------------------------------------------------------------/
    '/ <summary>
    '/ CPaperFeedTray Class
    '/ </summary>
    '/---------------------------------------------------------------------------/
    Public Class CPaperFeedTray
        '/----- Private -----'

#Region " Enum "
#End Region

#Region " Constant "
#End Region

#Region " Property "

        ''' <summary>
        ''' Created by the initializer, so the property is never Nothing unless the setter is given
        ''' Nothing.
        ''' </summary>
        Private myTraySettingList As New CTraySettingCollection
        Public Property TraySettingList() As CTraySettingCollection
            '/----- get -----/
            Get
                Return myTraySettingList
            End Get
            '/----- set -----/
            Set(ByVal value As CTraySettingCollection)

                myTraySettingList = value

            End Set
        End Property

#End Region

#Region " Constructor "
#End Region

#Region " Public Function "
        '/----------------------------------------------------------------------------------/
        '/ <summary>
        '/ Copy an object.
        '/ </summary>
        '/ <returns>CPaperFeedTray Instance</returns>
        '/----------------------------------------------------------------------------------/
        Public Function Copy() As CPaperFeedTray
            '/----- Local Instance -----/
            Dim objCPaperFeedTray As New CPaperFeedTray

            With objCPaperFeedTray
                ' Replaces the new instance's own initial collection with a copy of this one.
                .TraySettingList = Me.TraySettingList.Copy()
            End With

            Return objCPaperFeedTray

        End Function

        Public Overloads Function Equals(ByVal objInfo As CPaperFeedTray) As Boolean
            '/----- Local Instance -----/ 

            Dim info As CPaperFeedTray
            ' objInfo must not be Nothing, because its TraySettingList is read inside the With
            ' block.
            info = objInfo

            '/----- Compare Property -----/
            With info
                If (Not Me.TraySettingList.Equals(.TraySettingList)) Then
                    Return False
                End If
            End With
            info = Nothing
            ' Reached only when the two collections report equal.
            Return True
        End Function

#End Region

#Region " Protected Function "
#End Region

#Region " Private Function "
#End Region

#Region " XML Property "
#End Region

    End Class
End Namespace
