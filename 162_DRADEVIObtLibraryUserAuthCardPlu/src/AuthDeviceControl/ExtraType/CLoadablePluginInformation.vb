' Holds descriptive data for one loadable plugin (name, id, namespace, path, version) and, through
' CLoadableCardAttribute, the attributes of each card type it offers, keyed by string. All string
' properties start as empty strings and the card dictionary starts empty, so a new instance never
' returns Nothing until a caller assigns it.
Imports System.Collections.Generic

Namespace AuthDeviceControl.ExtraType
    ''' <summary>
    ''' Class to store card information
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CLoadablePluginInformation

        Private m_pluginName As String = ""

        Public Property PluginName() As String
            Get
                Return m_pluginName
            End Get
            Set(value As String)
                m_pluginName = value
            End Set
        End Property

        Private m_pluginId As String = ""

        Public Property PluginId() As String
            Get
                Return m_pluginId
            End Get
            Set(value As String)
                m_pluginId = value
            End Set
        End Property

        Private m_pluginNamespace As String = ""

        Public Property PluginNamespace() As String
            Get
                Return m_pluginNamespace
            End Get
            Set(value As String)
                m_pluginNamespace = value
            End Set
        End Property

        Private m_pluginPath As String = ""

        Public Property PluginPath() As String
            Get
                Return m_pluginPath
            End Get
            Set(value As String)
                m_pluginPath = value
            End Set
        End Property

        Private m_pluginVersion As String = ""

        Public Property PluginVersion() As String
            Get
                Return m_pluginVersion
            End Get
            Set(value As String)
                m_pluginVersion = value
            End Set
        End Property

        ''' <summary>
        ''' Created with the instance, so callers can add to it at once; the setter swaps the
        ''' reference, so callers then share the dictionary they passed in.
        ''' </summary>
        Private m_pluginCardTypeList As New Dictionary(Of String, CLoadableCardAttribute)()

        Public Property PluginCardTypeList() As Dictionary(Of String, CLoadableCardAttribute)
            Get
                Return m_pluginCardTypeList
            End Get
            Set(value As Dictionary(Of String, CLoadableCardAttribute))
                m_pluginCardTypeList = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' Class to store attributes of card
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CLoadableCardAttribute
        ''' <summary>
        ''' Public fields with default values Nothing, Nothing, 0 and False until assigned; they
        ''' parallel the cardtype, displaycardtype, MaxLength and padding attributes of a manifest
        ''' card element.
        ''' </summary>
        Public CardType As String
        Public DisplayCardType As String
        Public MaxLength As Integer
        Public WithPadding As Boolean
    End Class


End Namespace
