' Groups a device's counter data into five child objects and gives the group a member-by-member
' Copy and Equals. Each child is created by its field initializer. Copy builds a fresh instance
' and replaces every child with whatever that child's own Copy returns. Equals walks the same five
' children in the same order and stops at the first one whose own Equals reports a difference. The
' XmlType attribute sets the XML namespace that XmlSerializer uses for this type's public
' read/write properties.
Namespace AdminInfo

    ''' <summary>
    ''' カウンタ情報
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV515s.Device.AdminInfo")> _
    Public Class CDeviceCounterInfo
#Region "プロパティ"
        ''' <summary>
        ''' Created here so a new instance, including the one Copy starts from, never begins with a
        ''' Nothing child. If a setter later stores Nothing, Copy and Equals raise
        ''' NullReferenceException when they reach that member.
        ''' </summary>
        Private myTotalCounterInfoList As New Device.AdminInfo.Counter.CTotalCounterInfoList
        Public Property TotalCounterInfoList() As Device.AdminInfo.Counter.CTotalCounterInfoList
            Get
                Return myTotalCounterInfoList
            End Get
            Set(ByVal value As Device.AdminInfo.Counter.CTotalCounterInfoList)
                myTotalCounterInfoList = value
            End Set
        End Property

        Private myCopyCounterInfoList As New Device.AdminInfo.Counter.CCopyCounterInfoList
        Public Property CopyCounterInfoList() As Device.AdminInfo.Counter.CCopyCounterInfoList
            Get
                Return myCopyCounterInfoList
            End Get
            Set(ByVal value As Device.AdminInfo.Counter.CCopyCounterInfoList)
                myCopyCounterInfoList = value
            End Set
        End Property

        Private myPrintCounterInfoList As New Device.AdminInfo.Counter.CPrintCounterInfoList
        Public Property PrintCounterInfoList() As Device.AdminInfo.Counter.CPrintCounterInfoList
            Get
                Return myPrintCounterInfoList
            End Get
            Set(ByVal value As Device.AdminInfo.Counter.CPrintCounterInfoList)
                myPrintCounterInfoList = value
            End Set
        End Property

        Private myScanFaxCounterInfoList As New Device.AdminInfo.Counter.CScanFaxCounterInfoList
        Public Property ScanFaxCounterInfoList() As Device.AdminInfo.Counter.CScanFaxCounterInfoList
            Get
                Return myScanFaxCounterInfoList
            End Get
            Set(ByVal value As Device.AdminInfo.Counter.CScanFaxCounterInfoList)
                myScanFaxCounterInfoList = value
            End Set
        End Property

        Private myDetailCounterInfo As New Device.AdminInfo.Counter.CDetailCounterInfo
        Public Property DetailCounterInfo() As Device.AdminInfo.Counter.CDetailCounterInfo
            Get
                Return myDetailCounterInfo
            End Get
            Set(ByVal Value As Device.AdminInfo.Counter.CDetailCounterInfo)
                myDetailCounterInfo = Value
            End Set
        End Property
#End Region

        ''' <summary>
        '''  クラス内容 コピー機能
        ''' </summary>
        ''' <returns>コピー内容 クラス</returns>
        ''' <remarks></remarks>
        Public Function Copy() As Device.AdminInfo.CDeviceCounterInfo
            ' Every default child of the new instance is overwritten in the With block, so the
            ' result holds only what each child's Copy returned.
            Dim sTemp As New Device.AdminInfo.CDeviceCounterInfo
            With sTemp
                .TotalCounterInfoList = Me.TotalCounterInfoList.Copy
                .CopyCounterInfoList = Me.CopyCounterInfoList.Copy
                .PrintCounterInfoList = Me.PrintCounterInfoList.Copy
                .ScanFaxCounterInfoList = Me.ScanFaxCounterInfoList.Copy
                .DetailCounterInfo = Me.DetailCounterInfo.Copy
            End With
            Return sTemp

        End Function

        ''' <summary>
        ''' クラス比較
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As Device.AdminInfo.CDeviceCounterInfo) As Boolean

            ' objInfo must not be Nothing, because the first member access through the With block
            ' would raise NullReferenceException. Children are compared in declaration order, and
            ' the first mismatch returns False, so later children are not examined. For example,
            ' if the totals differ, the method returns before DetailCounterInfo is touched.
            With objInfo
                If Me.TotalCounterInfoList.Equals(.TotalCounterInfoList) = False Then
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
            End With

            ' Reached only when all five child comparisons reported equality.
            Return True
        End Function

    End Class

End Namespace
