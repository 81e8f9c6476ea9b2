' Holds the five configuration parts of a send job in one object that XmlSerializer can read and
' write, and copies and compares it part by part. New fills every part with a fresh default
' object, so a newly built instance starts with no part set to Nothing. Copy and Equals walk the
' same five parts in the same order and hand each part to that part's own Copy or Equals. A new
' part therefore has to be added to the fields, the properties, New, Copy and Equals together.
Imports System.Xml.Serialization

Namespace Address.Parameter
    ''' <summary>
    ''' SendJobInf
    ''' </summary>
    <XmlType(Namespace:="DataObjectV74.Device.Address.Parameter")> _
    Public Class CSendJobInf

#Region "フィールド"
        ''' <summary>
        ''' Backing fields for the five parts. New sets each one, and the setters can replace it
        ''' with anything, Nothing included. Copy and Equals call members on each part without a
        ''' check, so a part set to Nothing makes them throw.
        ''' </summary>
        Private myJobCommonConfiguration As CJobCommonConfiguration
        Private myScanConfiguration As CScanConfiguration
        Private myPrintConfiguration As CPrintConfiguration
        Private mySendConfiguration As CSendConfiguration
        Private myFaxConfiguration As CFaxConfiguration
#End Region

#Region "プロパティ"
        ''' <summary>
        ''' JobCommonConfiguration
        ''' </summary>
        Public Property JobCommonConfiguration() As CJobCommonConfiguration
            Get
                Return myJobCommonConfiguration
            End Get
            Set(ByVal Value As CJobCommonConfiguration)
                myJobCommonConfiguration = Value
            End Set
        End Property

        ''' <summary>
        ''' ScanConfiguration
        ''' </summary>
        Public Property ScanConfiguration() As CScanConfiguration
            Get
                Return myScanConfiguration
            End Get
            Set(ByVal Value As CScanConfiguration)
                myScanConfiguration = Value
            End Set
        End Property

        ''' <summary>
        ''' PrintConfiguration
        ''' </summary>
        Public Property PrintConfiguration() As CPrintConfiguration
            Get
                Return myPrintConfiguration
            End Get
            Set(ByVal Value As CPrintConfiguration)
                myPrintConfiguration = Value
            End Set
        End Property

        ''' <summary>
        ''' SendConfiguration
        ''' </summary>
        Public Property SendConfiguration() As CSendConfiguration
            Get
                Return mySendConfiguration
            End Get
            Set(ByVal Value As CSendConfiguration)
                mySendConfiguration = Value
            End Set
        End Property

        ''' <summary>
        ''' FaxConfiguration
        ''' </summary>
        Public Property FaxConfiguration() As CFaxConfiguration
            Get
                Return myFaxConfiguration
            End Get
            Set(ByVal Value As CFaxConfiguration)
                myFaxConfiguration = Value
            End Set
        End Property
#End Region

#Region "コンストラクタ"
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
            ' Creating every part here keeps the getters from returning Nothing on a new instance.
            ' It also gives XmlSerializer a default for any part whose element is missing from the
            ' XML.
            myJobCommonConfiguration = New CJobCommonConfiguration
            myScanConfiguration = New CScanConfiguration
            myPrintConfiguration = New CPrintConfiguration
            mySendConfiguration = New CSendConfiguration
            myFaxConfiguration = New CFaxConfiguration
        End Sub
#End Region

#Region "メソッド"
        ''' <summary>
        ''' ディープコピー
        ''' </summary>
        Public Function Copy() As CSendJobInf
            ' New already creates default parts for this instance, and the lines below replace
            ' each of them with a copy of the matching part of Me.
            Dim objCopy As New CSendJobInf

            With objCopy
                ' How deep the copy goes depends on each part's own Copy.
                .JobCommonConfiguration = Me.JobCommonConfiguration.Copy()
                .ScanConfiguration = Me.ScanConfiguration.Copy()
                .PrintConfiguration = Me.PrintConfiguration.Copy()
                .SendConfiguration = Me.SendConfiguration.Copy()
                .FaxConfiguration = Me.FaxConfiguration.Copy()
            End With

            Return objCopy
        End Function
        ''' <summary>
        ''' 比較
        ''' </summary>
        Public Function Equals(ByVal objInfo As CSendJobInf) As Boolean
            ' objInfo must not be Nothing, because reading its first part would throw a
            ' NullReferenceException.
            With objInfo
                ' The checks stop at the first part that differs, so no later part's Equals is
                ' called after a mismatch.
                If Me.JobCommonConfiguration.Equals(.JobCommonConfiguration) = False Then Return False
                If Me.ScanConfiguration.Equals(.ScanConfiguration) = False Then Return False
                If Me.PrintConfiguration.Equals(.PrintConfiguration) = False Then Return False
                If Me.SendConfiguration.Equals(.SendConfiguration) = False Then Return False
                If Me.FaxConfiguration.Equals(.FaxConfiguration) = False Then Return False
            End With

            ' Reached only when all five parts report equal.
            Return True
        End Function
#End Region
    End Class
End Namespace
