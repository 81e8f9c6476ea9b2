' Holds scan service settings as strings for XML serialization in the DataObjectV74 network
' parameter namespace. Copy produces a field-by-field duplicate, and Equals compares all five
' string values. The Boolean IsEnable property is a view over the Enable string. It is left out of
' XML, so only Enable is written, and reading it treats every value except exactly "Off" as
' enabled.
Namespace AdminSetting.Network.Parameter

    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV74.Device.AdminSetting.Network.Parameter")> _
    Public Class CScanService

#Region " Member "
        Private myEnable As String = ""
        Private myScannerName As String = ""
        Private myPlaceName As String = ""
        Private myScannerInfo As String = ""
        ''' <summary>
        ''' The time-out starts as the text "30". Neither the field nor the TimeOut setter checks
        ''' that it holds a number.
        ''' </summary>
        Private myTimeOut As String = "30"
#End Region

#Region " Const "
        ''' <summary>
        ''' These two texts are the only values the IsEnable setter writes into Enable.
        ''' </summary>
        Private Const FUNC_STATUS_ON As String = "On"
        Private Const FUNC_STATUS_OFF As String = "Off"

#End Region

#Region " Property "
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property

        Public Property ScannerName() As String
            Get
                Return myScannerName
            End Get
            Set(ByVal value As String)
                myScannerName = value
            End Set
        End Property

        Public Property PlaceName() As String
            Get
                Return myPlaceName
            End Get
            Set(ByVal value As String)
                myPlaceName = value
            End Set
        End Property

        Public Property ScannerInfo() As String
            Get
                Return myScannerInfo
            End Get
            Set(ByVal value As String)
                myScannerInfo = value
            End Set
        End Property

        Public Property TimeOut() As String
            Get
                Return myTimeOut
            End Get
            Set(ByVal value As String)
                myTimeOut = value
            End Set
        End Property

#End Region


#Region " Public Method "


        ''' <summary>
        ''' Copies the five string values into a new instance. Strings are immutable, so the copy
        ''' and this instance can then be changed independently.
        ''' </summary>
        Public Function Copy() As CScanService

            Dim objInfo As New CScanService()
            With objInfo
                .Enable = Me.Enable
                .ScannerName = Me.ScannerName
                .PlaceName = Me.PlaceName
                .ScannerInfo = Me.ScannerInfo
                .TimeOut = Me.TimeOut
            End With

            Return objInfo
        End Function

        ''' <summary>
        ''' インスタンス　比較
        ''' </summary>
        ''' <param name="objInfo">比較するインスタンス</param>
        ''' <returns>比較結果</returns>
        Public Overloads Function Equals(objInfo As CScanService) As Boolean

            ' String.Equals compares ordinally and case-sensitively, and the checks stop at the
            ' first difference. objInfo must not be Nothing, and neither may any of this
            ' instance's five strings, or a NullReferenceException is raised.
            With objInfo
                If Not Me.Enable.Equals(.Enable) Then
                    Return False
                End If
                If Not Me.ScannerName.Equals(.ScannerName) Then
                    Return False
                End If
                If Not Me.PlaceName.Equals(.PlaceName) Then
                    Return False
                End If
                If Not Me.ScannerInfo.Equals(.ScannerInfo) Then
                    Return False
                End If
                If Not Me.TimeOut.Equals(.TimeOut) Then
                    Return False
                End If
            End With

            Return True
        End Function

        ''' <summary>
        ''' Example: the default Enable of "" and a value such as "on" both read as True, because
        ''' the getter only tests for an exact "Off". Setting True then stores "On", and setting
        ''' False stores "Off".
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                If Me.myEnable = FUNC_STATUS_OFF Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    Me.myEnable = FUNC_STATUS_ON
                Else
                    Me.myEnable = FUNC_STATUS_OFF
                End If
            End Set
        End Property

#End Region

    End Class

End Namespace
