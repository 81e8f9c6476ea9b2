' Pairs the default scan job and the default fax job, each a CProgramKey, for XML serialization.
' The constructor creates both keys so Copy and Equals can dereference them on a new object. Copy
' builds the keys through CProgramKey.Copy, and Equals checks the scan job before the fax job and
' stops at the first difference.
Imports System.Xml.Serialization

Namespace Address
    <XmlType(Namespace:="DataObjectV23.Device.Address")> Public Class CDefulatAddressSetting

#Region "Define Values"
        Private myDefaultScanJob As Address.CProgramKey
        Private myDefaultFaxJob As Address.CProgramKey
#End Region

#Region "Define Accessor"
        Public Property DefaultScanJob() As CProgramKey
            Get
                Return myDefaultScanJob
            End Get
            Set(ByVal Value As CProgramKey)
                myDefaultScanJob = Value
            End Set
        End Property

        Public Property DefaultFaxJob() As CProgramKey
            Get
                Return myDefaultFaxJob
            End Get
            Set(ByVal Value As CProgramKey)
                myDefaultFaxJob = Value
            End Set
        End Property

#End Region

#Region "ｺﾝｽﾄﾗｸﾀ"
        Sub New()
            myDefaultScanJob = New Address.CProgramKey
            myDefaultFaxJob = New Address.CProgramKey
        End Sub
#End Region

#Region "ｺﾋﾟｰ"
        Public Function Copy() As CDefulatAddressSetting
            Dim myCopy As New CDefulatAddressSetting
            With myCopy
                .DefaultScanJob = DefaultScanJob.Copy
                .DefaultFaxJob = DefaultFaxJob.Copy
            End With
            Return myCopy
        End Function
#End Region

#Region "比較"

        ''' <summary>
        ''' Typed overload; a Nothing argument throws, and how two keys compare is left to
        ''' CProgramKey.Equals.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CDefulatAddressSetting) As Boolean
            With objInfo
                If Not DefaultScanJob.Equals(.DefaultScanJob) Then Return False
                If Not DefaultFaxJob.Equals(.DefaultFaxJob) Then Return False
            End With
            Return True
        End Function

#End Region

    End Class

End Namespace
