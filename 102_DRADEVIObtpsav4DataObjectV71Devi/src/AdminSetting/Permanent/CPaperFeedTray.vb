Imports System.Xml.Serialization

Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Permanent

Namespace AdminSetting.Permanent
    '==============================================================================
    ''' <summary>
    ''' paper Feed Tray Setting parameter
    ''' </summary>
    '''*****************************************************************************
    ''' <remarks>paper Feed Tray Setting parameter.</remarks>
    '''*****************************************************************************
    Public Class CPaperFeedTray

        ''' <summary>tray Setting List</summary>
        Private myTraySettingList As New Parameter.CTraySettingCollection

        '-----------------------------------------------------------------------------------------
        ' Data property
        '-----------------------------------------------------------------------------------------
#Region "Data Property"

        ''' <summary>tray Setting List</summary>
        Public Property TraySettingList() As Parameter.CTraySettingCollection
            Set(ByVal Value As Parameter.CTraySettingCollection)
                ' The setter accepts Nothing, after which Copy and Equals throw
                ' NullReferenceException.
                myTraySettingList = Value
            End Set
            Get
                Return myTraySettingList
            End Get
        End Property

#End Region

        '----------------------------------------------------------------------------
        ' Constractor and Destractor
        '----------------------------------------------------------------------------
#Region "Constractor and Destractor"
        ''' <summary>Initialize properties by default values</summary>
        ''' <remarks>Initialize properties by default values</remarks>
        Public Sub New()
        End Sub
#End Region

        '----------------------------------------------------------------------------
        ' Function - Event
        '----------------------------------------------------------------------------
#Region "Functions - Event"

        '----------------------------------------------------------------------
        ' Function for the purpose in which the file is copied the inside data
        ' to other instances completely.
        '************************************************************************
        ''' <summary>File copy Instance return</summary>
        ''' <returns>CPaperFeedTray class</returns>
        ''' <remarks>Newly created CPaperFeedTray class status should be Copied the
        ''' inside data of this instance completely.<br/>
        ''' (Instance Copy not a Reference Copy)</remarks>
        '************************************************************************
        Public Function Copy() As CPaperFeedTray
            ' The clone gets its list through TraySettingList.Copy instead of sharing the
            ' reference held here.
            Dim objClone As New CPaperFeedTray()
            With objClone

                .TraySettingList = TraySettingList.Copy

            End With
            Return objClone

        End Function

        '----------------------------------------------------------------------
        ' Compare with other object
        '************************************************************************
        ''' <summary>objInfo compare with CPaperFeedTray class</summary>
        ''' <param name="objInfo">CPaperFeedTray class</param>
        ''' <returns>True:Same Instance <br/> False:difference Instance</returns>
        ''' <remarks>Compare with other object</remarks>
        '************************************************************************
        Public Overloads Function Equals(ByVal objInfo As CPaperFeedTray) As Boolean

            ' objInfo must not be Nothing. This is Overloads, not Overrides, so
            ' Object.Equals(Object) still compares references.
            With objInfo
                ' The whole result rests on the collection's own Equals. A TraySettingList set to
                ' Nothing on this instance throws NullReferenceException.
                If Not (TraySettingList.Equals(.TraySettingList)) Then Return False
            End With

            Return True
        End Function
#End Region

    End Class
End Namespace
