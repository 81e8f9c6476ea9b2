' Aggregates seven sub-objects holding a device's counter data into one serializable object. Every
' member is created when the object is built, so Copy and Equals can call through each one without
' a check as long as no setter has stored Nothing. Copy returns a new instance whose members are
' the results of the members' own Copy. Equals compares the same seven members one after another
' and stops at the first that differs. A member added here has to be added to both Copy and
' Equals, or copies and comparisons will leave it out without any error.
Option Strict On
Imports System.Xml.Serialization

Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminInfo.Counter

Namespace AdminInfo
    ''' <summary>
    ''' Places the type in the DataObjectV611.Device.AdminInfo XML namespace when serialized.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV611.Device.AdminInfo")> _
    Public Class CDeviceCounterInfo

        ' <DeviceCounterInfo>
        Private myTotalCounterInfoList As New CTotalCounterInfoList
        ''' <summary>
        ''' Each field is initialized with New, so a fresh instance can be copied, compared and
        ''' serialized straight away.
        ''' </summary>
        Private myCopyCounterInfoList As New CCopyCounterInfoList
        Private myPrintCounterInfoList As New CPrintCounterInfoList
        Private myScanFaxCounterInfoList As New CScanFaxCounterInfoList
        Private myDetailCounterInfo As New CDetailCounterInfo
        Private myEcoIndex As New CEcoIndex
        Private myPaperSheetInfo As New CPaperSheetInfo

        Public Property TotalCounterInfoList() As CTotalCounterInfoList
            Get
                Return myTotalCounterInfoList
            End Get
            Set(ByVal value As CTotalCounterInfoList)
                myTotalCounterInfoList = value
            End Set
        End Property

        Public Property PaperSheetInfo() As CPaperSheetInfo
            Get
                Return myPaperSheetInfo
            End Get
            Set(ByVal value As CPaperSheetInfo)
                myPaperSheetInfo = value
            End Set
        End Property

        Public Property CopyCounterInfoList() As CCopyCounterInfoList
            Get
                Return myCopyCounterInfoList
            End Get
            Set(ByVal value As CCopyCounterInfoList)
                myCopyCounterInfoList = value
            End Set
        End Property

        Public Property PrintCounterInfoList() As CPrintCounterInfoList
            Get
                Return myPrintCounterInfoList
            End Get
            Set(ByVal value As CPrintCounterInfoList)
                myPrintCounterInfoList = value
            End Set
        End Property

        Public Property ScanFaxCounterInfoList() As CScanFaxCounterInfoList
            Get
                Return myScanFaxCounterInfoList
            End Get
            Set(ByVal value As CScanFaxCounterInfoList)
                myScanFaxCounterInfoList = value
            End Set
        End Property

        Public Property DetailCounterInfo() As CDetailCounterInfo
            Get
                Return myDetailCounterInfo
            End Get
            Set(ByVal value As CDetailCounterInfo)
                myDetailCounterInfo = value
            End Set
        End Property

        Public Property EcoIndex() As CEcoIndex
            Get
                Return myEcoIndex
            End Get
            Set(ByVal value As CEcoIndex)
                myEcoIndex = value
            End Set
        End Property

        Public Sub New()
        End Sub

        '********************************************************************************
        '処理概要： 複製
        '引数：
        'パラメータ: 
        '戻り値：CDeviceCounterInfo  =複製したインスタンス
        '備考： 
        '********************************************************************************
        Public Function Copy() As CDeviceCounterInfo
            ' Each member is replaced by the result of its own Copy rather than shared by
            ' reference. The order of these assignments does not change the result.
            Dim ret As New CDeviceCounterInfo
            With ret

                .TotalCounterInfoList = Me.TotalCounterInfoList.Copy
                .PaperSheetInfo = Me.PaperSheetInfo.Copy
                .CopyCounterInfoList = Me.CopyCounterInfoList.Copy
                .PrintCounterInfoList = Me.PrintCounterInfoList.Copy
                .ScanFaxCounterInfoList = Me.ScanFaxCounterInfoList.Copy
                .DetailCounterInfo = Me.DetailCounterInfo.Copy
                .EcoIndex = Me.EcoIndex.Copy

            End With

            Return ret
        End Function

        ''' <summary>
        ''' objInfo must not be Nothing, because reading its first member would throw
        ''' NullReferenceException. Members are compared through their own Equals in the order
        ''' shown, and the first False ends the method.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CDeviceCounterInfo) As Boolean
            With objInfo
                If Me.TotalCounterInfoList.Equals(.TotalCounterInfoList) = False Then
                    Return False
                End If

                If Me.PaperSheetInfo.Equals(.PaperSheetInfo) = False Then
                    Return False
                End If

                If Me.CopyCounterInfoList.Equals(.CopyCounterInfoList) = False Then
                    Return False
                End If

                If Me.PrintCounterInfoList.Equals(.PrintCounterInfoList) = False Then
                    Return False
                End If

                If Me.ScanFaxCounterInfoList.Equals(.ScanFaxCounterInfoList) = False Then
                    Return False
                End If


                If Me.DetailCounterInfo.Equals(.DetailCounterInfo) = False Then
                    Return False
                End If

                If Me.EcoIndex.Equals(.EcoIndex) = False Then
                    Return False
                End If

            End With

            ' Reached only when all seven members compared equal.
            Return True
        End Function
        ' </DeviceCounterInfo>

    End Class

End Namespace
