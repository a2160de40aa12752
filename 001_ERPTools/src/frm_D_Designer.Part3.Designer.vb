Partial Class frm_D_Designer
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart3()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_D_Designer))
        Dim GalleryItemGroup250 As DevExpress.XtraBars.Ribbon.GalleryItemGroup = New DevExpress.XtraBars.Ribbon.GalleryItemGroup()
        Dim GalleryItem1 As DevExpress.XtraBars.Ribbon.GalleryItem = New DevExpress.XtraBars.Ribbon.GalleryItem()
        Dim GalleryItem2 As DevExpress.XtraBars.Ribbon.GalleryItem = New DevExpress.XtraBars.Ribbon.GalleryItem()
        Dim GalleryItem3 As DevExpress.XtraBars.Ribbon.GalleryItem = New DevExpress.XtraBars.Ribbon.GalleryItem()
        Dim GalleryItem4 As DevExpress.XtraBars.Ribbon.GalleryItem = New DevExpress.XtraBars.Ribbon.GalleryItem()
        Dim GalleryItem5 As DevExpress.XtraBars.Ribbon.GalleryItem = New DevExpress.XtraBars.Ribbon.GalleryItem()
        Dim GalleryItem6 As DevExpress.XtraBars.Ribbon.GalleryItem = New DevExpress.XtraBars.Ribbon.GalleryItem()
        Dim GalleryItem7 As DevExpress.XtraBars.Ribbon.GalleryItem = New DevExpress.XtraBars.Ribbon.GalleryItem()
        Dim GalleryItem8 As DevExpress.XtraBars.Ribbon.GalleryItem = New DevExpress.XtraBars.Ribbon.GalleryItem()
        Dim GalleryItem9 As DevExpress.XtraBars.Ribbon.GalleryItem = New DevExpress.XtraBars.Ribbon.GalleryItem()
        Dim GalleryItem10 As DevExpress.XtraBars.Ribbon.GalleryItem = New DevExpress.XtraBars.Ribbon.GalleryItem()
        Dim GalleryItem11 As DevExpress.XtraBars.Ribbon.GalleryItem = New DevExpress.XtraBars.Ribbon.GalleryItem()
        Dim GalleryItem12 As DevExpress.XtraBars.Ribbon.GalleryItem = New DevExpress.XtraBars.Ribbon.GalleryItem()
        Dim GalleryItem13 As DevExpress.XtraBars.Ribbon.GalleryItem = New DevExpress.XtraBars.Ribbon.GalleryItem()
        Dim GalleryItem14 As DevExpress.XtraBars.Ribbon.GalleryItem = New DevExpress.XtraBars.Ribbon.GalleryItem()
        Dim GalleryItem15 As DevExpress.XtraBars.Ribbon.GalleryItem = New DevExpress.XtraBars.Ribbon.GalleryItem()
        Dim GalleryItem16 As DevExpress.XtraBars.Ribbon.GalleryItem = New DevExpress.XtraBars.Ribbon.GalleryItem()
        Dim GalleryItemGroup251 As DevExpress.XtraBars.Ribbon.GalleryItemGroup = New DevExpress.XtraBars.Ribbon.GalleryItemGroup()
        Dim GalleryItemGroup252 As DevExpress.XtraBars.Ribbon.GalleryItemGroup = New DevExpress.XtraBars.Ribbon.GalleryItemGroup()
        Dim GalleryItemGroup253 As DevExpress.XtraBars.Ribbon.GalleryItemGroup = New DevExpress.XtraBars.Ribbon.GalleryItemGroup()
        Dim GalleryItem17 As DevExpress.XtraBars.Ribbon.GalleryItem = New DevExpress.XtraBars.Ribbon.GalleryItem()
        Dim ChartInsideHorizontalLegendGalleryGroup1 As DevExpress.DashboardWin.Bars.ChartInsideHorizontalLegendGalleryGroup = New DevExpress.DashboardWin.Bars.ChartInsideHorizontalLegendGalleryGroup()
        Dim ChartLegendInsideTopLeftHorizontalGalleryItem1 As DevExpress.DashboardWin.Bars.ChartLegendInsideTopLeftHorizontalGalleryItem = New DevExpress.DashboardWin.Bars.ChartLegendInsideTopLeftHorizontalGalleryItem()
        Dim ChartLegendInsideTopCenterHorizontalGalleryItem1 As DevExpress.DashboardWin.Bars.ChartLegendInsideTopCenterHorizontalGalleryItem = New DevExpress.DashboardWin.Bars.ChartLegendInsideTopCenterHorizontalGalleryItem()
        Dim ChartLegendInsideTopRightHorizontalGalleryItem1 As DevExpress.DashboardWin.Bars.ChartLegendInsideTopRightHorizontalGalleryItem = New DevExpress.DashboardWin.Bars.ChartLegendInsideTopRightHorizontalGalleryItem()
        Dim ChartLegendInsideBottomLeftHorizontalGalleryItem1 As DevExpress.DashboardWin.Bars.ChartLegendInsideBottomLeftHorizontalGalleryItem = New DevExpress.DashboardWin.Bars.ChartLegendInsideBottomLeftHorizontalGalleryItem()
        Dim ChartLegendInsideBottomCenterHorizontalGalleryItem1 As DevExpress.DashboardWin.Bars.ChartLegendInsideBottomCenterHorizontalGalleryItem = New DevExpress.DashboardWin.Bars.ChartLegendInsideBottomCenterHorizontalGalleryItem()
        Dim ChartLegendInsideBottomRightHorizontalGalleryItem1 As DevExpress.DashboardWin.Bars.ChartLegendInsideBottomRightHorizontalGalleryItem = New DevExpress.DashboardWin.Bars.ChartLegendInsideBottomRightHorizontalGalleryItem()
        Dim ChartInsideVerticalLegendGalleryGroup1 As DevExpress.DashboardWin.Bars.ChartInsideVerticalLegendGalleryGroup = New DevExpress.DashboardWin.Bars.ChartInsideVerticalLegendGalleryGroup()
        Dim ChartLegendInsideTopLeftVerticalGalleryItem1 As DevExpress.DashboardWin.Bars.ChartLegendInsideTopLeftVerticalGalleryItem = New DevExpress.DashboardWin.Bars.ChartLegendInsideTopLeftVerticalGalleryItem()
        Dim ChartLegendInsideTopCenterVerticalGalleryItem1 As DevExpress.DashboardWin.Bars.ChartLegendInsideTopCenterVerticalGalleryItem = New DevExpress.DashboardWin.Bars.ChartLegendInsideTopCenterVerticalGalleryItem()
        Dim ChartLegendInsideTopRightVerticalGalleryItem1 As DevExpress.DashboardWin.Bars.ChartLegendInsideTopRightVerticalGalleryItem = New DevExpress.DashboardWin.Bars.ChartLegendInsideTopRightVerticalGalleryItem()
        Dim ChartLegendInsideBottomLeftVerticalGalleryItem1 As DevExpress.DashboardWin.Bars.ChartLegendInsideBottomLeftVerticalGalleryItem = New DevExpress.DashboardWin.Bars.ChartLegendInsideBottomLeftVerticalGalleryItem()
        Dim ChartLegendInsideBottomCenterVerticalGalleryItem1 As DevExpress.DashboardWin.Bars.ChartLegendInsideBottomCenterVerticalGalleryItem = New DevExpress.DashboardWin.Bars.ChartLegendInsideBottomCenterVerticalGalleryItem()
        Dim ChartLegendInsideBottomRightVerticalGalleryItem1 As DevExpress.DashboardWin.Bars.ChartLegendInsideBottomRightVerticalGalleryItem = New DevExpress.DashboardWin.Bars.ChartLegendInsideBottomRightVerticalGalleryItem()
        Dim ChartOutsideHorizontalLegendGalleryGroup1 As DevExpress.DashboardWin.Bars.ChartOutsideHorizontalLegendGalleryGroup = New DevExpress.DashboardWin.Bars.ChartOutsideHorizontalLegendGalleryGroup()
        Dim ChartLegendOutsideTopLeftHorizontalGalleryItem1 As DevExpress.DashboardWin.Bars.ChartLegendOutsideTopLeftHorizontalGalleryItem = New DevExpress.DashboardWin.Bars.ChartLegendOutsideTopLeftHorizontalGalleryItem()
        Dim ChartLegendOutsideTopCenterHorizontalGalleryItem1 As DevExpress.DashboardWin.Bars.ChartLegendOutsideTopCenterHorizontalGalleryItem = New DevExpress.DashboardWin.Bars.ChartLegendOutsideTopCenterHorizontalGalleryItem()
        Dim ChartLegendOutsideTopRightHorizontalGalleryItem1 As DevExpress.DashboardWin.Bars.ChartLegendOutsideTopRightHorizontalGalleryItem = New DevExpress.DashboardWin.Bars.ChartLegendOutsideTopRightHorizontalGalleryItem()
        Dim ChartLegendOutsideBottomLeftHorizontalGalleryItem1 As DevExpress.DashboardWin.Bars.ChartLegendOutsideBottomLeftHorizontalGalleryItem = New DevExpress.DashboardWin.Bars.ChartLegendOutsideBottomLeftHorizontalGalleryItem()
        Dim ChartLegendOutsideBottomCenterHorizontalGalleryItem1 As DevExpress.DashboardWin.Bars.ChartLegendOutsideBottomCenterHorizontalGalleryItem = New DevExpress.DashboardWin.Bars.ChartLegendOutsideBottomCenterHorizontalGalleryItem()
        Dim ChartLegendOutsideBottomRightHorizontalGalleryItem1 As DevExpress.DashboardWin.Bars.ChartLegendOutsideBottomRightHorizontalGalleryItem = New DevExpress.DashboardWin.Bars.ChartLegendOutsideBottomRightHorizontalGalleryItem()
        Dim ChartOutsideVerticalLegendGalleryGroup1 As DevExpress.DashboardWin.Bars.ChartOutsideVerticalLegendGalleryGroup = New DevExpress.DashboardWin.Bars.ChartOutsideVerticalLegendGalleryGroup()
        Dim ChartLegendOutsideTopLeftVerticalGalleryItem1 As DevExpress.DashboardWin.Bars.ChartLegendOutsideTopLeftVerticalGalleryItem = New DevExpress.DashboardWin.Bars.ChartLegendOutsideTopLeftVerticalGalleryItem()
        Dim ChartLegendOutsideTopRightVerticalGalleryItem1 As DevExpress.DashboardWin.Bars.ChartLegendOutsideTopRightVerticalGalleryItem = New DevExpress.DashboardWin.Bars.ChartLegendOutsideTopRightVerticalGalleryItem()
        Dim ChartLegendOutsideBottomLeftVerticalGalleryItem1 As DevExpress.DashboardWin.Bars.ChartLegendOutsideBottomLeftVerticalGalleryItem = New DevExpress.DashboardWin.Bars.ChartLegendOutsideBottomLeftVerticalGalleryItem()
        Dim ChartLegendOutsideBottomRightVerticalGalleryItem1 As DevExpress.DashboardWin.Bars.ChartLegendOutsideBottomRightVerticalGalleryItem = New DevExpress.DashboardWin.Bars.ChartLegendOutsideBottomRightVerticalGalleryItem()
        Dim ChartInsideHorizontalLegendGalleryGroup2 As DevExpress.DashboardWin.Bars.ChartInsideHorizontalLegendGalleryGroup = New DevExpress.DashboardWin.Bars.ChartInsideHorizontalLegendGalleryGroup()
        Dim ChartLegendInsideTopLeftHorizontalGalleryItem2 As DevExpress.DashboardWin.Bars.ChartLegendInsideTopLeftHorizontalGalleryItem = New DevExpress.DashboardWin.Bars.ChartLegendInsideTopLeftHorizontalGalleryItem()
        Dim ChartLegendInsideTopCenterHorizontalGalleryItem2 As DevExpress.DashboardWin.Bars.ChartLegendInsideTopCenterHorizontalGalleryItem = New DevExpress.DashboardWin.Bars.ChartLegendInsideTopCenterHorizontalGalleryItem()
        Dim ChartLegendInsideTopRightHorizontalGalleryItem2 As DevExpress.DashboardWin.Bars.ChartLegendInsideTopRightHorizontalGalleryItem = New DevExpress.DashboardWin.Bars.ChartLegendInsideTopRightHorizontalGalleryItem()
        Dim ChartLegendInsideBottomLeftHorizontalGalleryItem2 As DevExpress.DashboardWin.Bars.ChartLegendInsideBottomLeftHorizontalGalleryItem = New DevExpress.DashboardWin.Bars.ChartLegendInsideBottomLeftHorizontalGalleryItem()
        Dim ChartLegendInsideBottomCenterHorizontalGalleryItem2 As DevExpress.DashboardWin.Bars.ChartLegendInsideBottomCenterHorizontalGalleryItem = New DevExpress.DashboardWin.Bars.ChartLegendInsideBottomCenterHorizontalGalleryItem()
        Dim ChartLegendInsideBottomRightHorizontalGalleryItem2 As DevExpress.DashboardWin.Bars.ChartLegendInsideBottomRightHorizontalGalleryItem = New DevExpress.DashboardWin.Bars.ChartLegendInsideBottomRightHorizontalGalleryItem()
        Dim ChartInsideVerticalLegendGalleryGroup2 As DevExpress.DashboardWin.Bars.ChartInsideVerticalLegendGalleryGroup = New DevExpress.DashboardWin.Bars.ChartInsideVerticalLegendGalleryGroup()
        Dim ChartLegendInsideTopLeftVerticalGalleryItem2 As DevExpress.DashboardWin.Bars.ChartLegendInsideTopLeftVerticalGalleryItem = New DevExpress.DashboardWin.Bars.ChartLegendInsideTopLeftVerticalGalleryItem()
        Dim ChartLegendInsideTopCenterVerticalGalleryItem2 As DevExpress.DashboardWin.Bars.ChartLegendInsideTopCenterVerticalGalleryItem = New DevExpress.DashboardWin.Bars.ChartLegendInsideTopCenterVerticalGalleryItem()
        Dim ChartLegendInsideTopRightVerticalGalleryItem2 As DevExpress.DashboardWin.Bars.ChartLegendInsideTopRightVerticalGalleryItem = New DevExpress.DashboardWin.Bars.ChartLegendInsideTopRightVerticalGalleryItem()
        Dim ChartLegendInsideBottomLeftVerticalGalleryItem2 As DevExpress.DashboardWin.Bars.ChartLegendInsideBottomLeftVerticalGalleryItem = New DevExpress.DashboardWin.Bars.ChartLegendInsideBottomLeftVerticalGalleryItem()
        Dim ChartLegendInsideBottomCenterVerticalGalleryItem2 As DevExpress.DashboardWin.Bars.ChartLegendInsideBottomCenterVerticalGalleryItem = New DevExpress.DashboardWin.Bars.ChartLegendInsideBottomCenterVerticalGalleryItem()
        Dim ChartLegendInsideBottomRightVerticalGalleryItem2 As DevExpress.DashboardWin.Bars.ChartLegendInsideBottomRightVerticalGalleryItem = New DevExpress.DashboardWin.Bars.ChartLegendInsideBottomRightVerticalGalleryItem()
        Dim ChartOutsideHorizontalLegendGalleryGroup2 As DevExpress.DashboardWin.Bars.ChartOutsideHorizontalLegendGalleryGroup = New DevExpress.DashboardWin.Bars.ChartOutsideHorizontalLegendGalleryGroup()
        Dim ChartLegendOutsideTopLeftHorizontalGalleryItem2 As DevExpress.DashboardWin.Bars.ChartLegendOutsideTopLeftHorizontalGalleryItem = New DevExpress.DashboardWin.Bars.ChartLegendOutsideTopLeftHorizontalGalleryItem()
        Dim ChartLegendOutsideTopCenterHorizontalGalleryItem2 As DevExpress.DashboardWin.Bars.ChartLegendOutsideTopCenterHorizontalGalleryItem = New DevExpress.DashboardWin.Bars.ChartLegendOutsideTopCenterHorizontalGalleryItem()
        Dim ChartLegendOutsideTopRightHorizontalGalleryItem2 As DevExpress.DashboardWin.Bars.ChartLegendOutsideTopRightHorizontalGalleryItem = New DevExpress.DashboardWin.Bars.ChartLegendOutsideTopRightHorizontalGalleryItem()
        Dim ChartLegendOutsideBottomLeftHorizontalGalleryItem2 As DevExpress.DashboardWin.Bars.ChartLegendOutsideBottomLeftHorizontalGalleryItem = New DevExpress.DashboardWin.Bars.ChartLegendOutsideBottomLeftHorizontalGalleryItem()
        Dim ChartLegendOutsideBottomCenterHorizontalGalleryItem2 As DevExpress.DashboardWin.Bars.ChartLegendOutsideBottomCenterHorizontalGalleryItem = New DevExpress.DashboardWin.Bars.ChartLegendOutsideBottomCenterHorizontalGalleryItem()
        Dim ChartLegendOutsideBottomRightHorizontalGalleryItem2 As DevExpress.DashboardWin.Bars.ChartLegendOutsideBottomRightHorizontalGalleryItem = New DevExpress.DashboardWin.Bars.ChartLegendOutsideBottomRightHorizontalGalleryItem()
        Dim ChartOutsideVerticalLegendGalleryGroup2 As DevExpress.DashboardWin.Bars.ChartOutsideVerticalLegendGalleryGroup = New DevExpress.DashboardWin.Bars.ChartOutsideVerticalLegendGalleryGroup()
        Dim ChartLegendOutsideTopLeftVerticalGalleryItem2 As DevExpress.DashboardWin.Bars.ChartLegendOutsideTopLeftVerticalGalleryItem = New DevExpress.DashboardWin.Bars.ChartLegendOutsideTopLeftVerticalGalleryItem()
        Dim ChartLegendOutsideTopRightVerticalGalleryItem2 As DevExpress.DashboardWin.Bars.ChartLegendOutsideTopRightVerticalGalleryItem = New DevExpress.DashboardWin.Bars.ChartLegendOutsideTopRightVerticalGalleryItem()
        Dim ChartLegendOutsideBottomLeftVerticalGalleryItem2 As DevExpress.DashboardWin.Bars.ChartLegendOutsideBottomLeftVerticalGalleryItem = New DevExpress.DashboardWin.Bars.ChartLegendOutsideBottomLeftVerticalGalleryItem()
        Dim ChartLegendOutsideBottomRightVerticalGalleryItem2 As DevExpress.DashboardWin.Bars.ChartLegendOutsideBottomRightVerticalGalleryItem = New DevExpress.DashboardWin.Bars.ChartLegendOutsideBottomRightVerticalGalleryItem()
        Dim ChartBarSeriesGalleryGroup1 As DevExpress.DashboardWin.Bars.ChartBarSeriesGalleryGroup = New DevExpress.DashboardWin.Bars.ChartBarSeriesGalleryGroup()
        Dim ChartBarSeriesGalleryItem1 As DevExpress.DashboardWin.Bars.ChartBarSeriesGalleryItem = New DevExpress.DashboardWin.Bars.ChartBarSeriesGalleryItem()
        Dim ChartStackedBarSeriesGalleryItem1 As DevExpress.DashboardWin.Bars.ChartStackedBarSeriesGalleryItem = New DevExpress.DashboardWin.Bars.ChartStackedBarSeriesGalleryItem()
        Dim ChartFullStackedBarSeriesGalleryItem1 As DevExpress.DashboardWin.Bars.ChartFullStackedBarSeriesGalleryItem = New DevExpress.DashboardWin.Bars.ChartFullStackedBarSeriesGalleryItem()
        Dim ChartPointLineSeriesGalleryGroup1 As DevExpress.DashboardWin.Bars.ChartPointLineSeriesGalleryGroup = New DevExpress.DashboardWin.Bars.ChartPointLineSeriesGalleryGroup()
        Dim ChartPointSeriesGalleryItem1 As DevExpress.DashboardWin.Bars.ChartPointSeriesGalleryItem = New DevExpress.DashboardWin.Bars.ChartPointSeriesGalleryItem()
        Dim ChartLineSeriesGalleryItem1 As DevExpress.DashboardWin.Bars.ChartLineSeriesGalleryItem = New DevExpress.DashboardWin.Bars.ChartLineSeriesGalleryItem()
        Dim ChartStackedLineSeriesGalleryItem1 As DevExpress.DashboardWin.Bars.ChartStackedLineSeriesGalleryItem = New DevExpress.DashboardWin.Bars.ChartStackedLineSeriesGalleryItem()
        Dim ChartFullStackedLineSeriesGalleryItem1 As DevExpress.DashboardWin.Bars.ChartFullStackedLineSeriesGalleryItem = New DevExpress.DashboardWin.Bars.ChartFullStackedLineSeriesGalleryItem()
        Dim ChartStepLineSeriesGalleryItem1 As DevExpress.DashboardWin.Bars.ChartStepLineSeriesGalleryItem = New DevExpress.DashboardWin.Bars.ChartStepLineSeriesGalleryItem()
        Dim ChartSplineSeriesGalleryItem1 As DevExpress.DashboardWin.Bars.ChartSplineSeriesGalleryItem = New DevExpress.DashboardWin.Bars.ChartSplineSeriesGalleryItem()
        Dim ChartAreaSeriesGalleryGroup1 As DevExpress.DashboardWin.Bars.ChartAreaSeriesGalleryGroup = New DevExpress.DashboardWin.Bars.ChartAreaSeriesGalleryGroup()
        Dim ChartAreaSeriesGalleryItem1 As DevExpress.DashboardWin.Bars.ChartAreaSeriesGalleryItem = New DevExpress.DashboardWin.Bars.ChartAreaSeriesGalleryItem()
        Dim ChartStackedAreaSeriesGalleryItem1 As DevExpress.DashboardWin.Bars.ChartStackedAreaSeriesGalleryItem = New DevExpress.DashboardWin.Bars.ChartStackedAreaSeriesGalleryItem()
        Dim ChartFullStackedAreaSeriesGalleryItem1 As DevExpress.DashboardWin.Bars.ChartFullStackedAreaSeriesGalleryItem = New DevExpress.DashboardWin.Bars.ChartFullStackedAreaSeriesGalleryItem()
        Dim ChartStepAreaSeriesGalleryItem1 As DevExpress.DashboardWin.Bars.ChartStepAreaSeriesGalleryItem = New DevExpress.DashboardWin.Bars.ChartStepAreaSeriesGalleryItem()
        Dim ChartSplineAreaSeriesGalleryItem1 As DevExpress.DashboardWin.Bars.ChartSplineAreaSeriesGalleryItem = New DevExpress.DashboardWin.Bars.ChartSplineAreaSeriesGalleryItem()
        Dim ChartStackedSplineAreaSeriesGalleryItem1 As DevExpress.DashboardWin.Bars.ChartStackedSplineAreaSeriesGalleryItem = New DevExpress.DashboardWin.Bars.ChartStackedSplineAreaSeriesGalleryItem()
        Dim ChartFullStackedSplineAreaSeriesGalleryItem1 As DevExpress.DashboardWin.Bars.ChartFullStackedSplineAreaSeriesGalleryItem = New DevExpress.DashboardWin.Bars.ChartFullStackedSplineAreaSeriesGalleryItem()
        Dim ChartRangeSeriesGalleryGroup1 As DevExpress.DashboardWin.Bars.ChartRangeSeriesGalleryGroup = New DevExpress.DashboardWin.Bars.ChartRangeSeriesGalleryGroup()
        Dim ChartSideBySideRangeBarSeriesGalleryItem1 As DevExpress.DashboardWin.Bars.ChartSideBySideRangeBarSeriesGalleryItem = New DevExpress.DashboardWin.Bars.ChartSideBySideRangeBarSeriesGalleryItem()
        Dim ChartRangeAreaSeriesGalleryItem1 As DevExpress.DashboardWin.Bars.ChartRangeAreaSeriesGalleryItem = New DevExpress.DashboardWin.Bars.ChartRangeAreaSeriesGalleryItem()
        Dim ChartBubbleSeriesGalleryGroup1 As DevExpress.DashboardWin.Bars.ChartBubbleSeriesGalleryGroup = New DevExpress.DashboardWin.Bars.ChartBubbleSeriesGalleryGroup()
        Dim ChartWeightedSeriesGalleryItem1 As DevExpress.DashboardWin.Bars.ChartWeightedSeriesGalleryItem = New DevExpress.DashboardWin.Bars.ChartWeightedSeriesGalleryItem()
        Dim ChartFinancialSeriesGalleryGroup1 As DevExpress.DashboardWin.Bars.ChartFinancialSeriesGalleryGroup = New DevExpress.DashboardWin.Bars.ChartFinancialSeriesGalleryGroup()
        Dim ChartHighLowCloseSeriesGalleryItem1 As DevExpress.DashboardWin.Bars.ChartHighLowCloseSeriesGalleryItem = New DevExpress.DashboardWin.Bars.ChartHighLowCloseSeriesGalleryItem()
        Dim ChartCandleStickSeriesGalleryItem1 As DevExpress.DashboardWin.Bars.ChartCandleStickSeriesGalleryItem = New DevExpress.DashboardWin.Bars.ChartCandleStickSeriesGalleryItem()
        Dim ChartStockSeriesGalleryItem1 As DevExpress.DashboardWin.Bars.ChartStockSeriesGalleryItem = New DevExpress.DashboardWin.Bars.ChartStockSeriesGalleryItem()
        '
        'ConvertToChartBarItem1
        '
        Me.ConvertToChartBarItem1.Name = "ConvertToChartBarItem1"
        '
        'ConvertToScatterChartBarItem1
        '
        Me.ConvertToScatterChartBarItem1.Id = 60
        Me.ConvertToScatterChartBarItem1.Name = "ConvertToScatterChartBarItem1"
        '
        'ConvertToPieBarItem1
        '
        Me.ConvertToPieBarItem1.Id = 61
        Me.ConvertToPieBarItem1.Name = "ConvertToPieBarItem1"
        '
        'ConvertToGaugeBarItem1
        '
        Me.ConvertToGaugeBarItem1.Id = 62
        Me.ConvertToGaugeBarItem1.Name = "ConvertToGaugeBarItem1"
        '
        'ConvertToCardBarItem1
        '
        Me.ConvertToCardBarItem1.Id = 63
        Me.ConvertToCardBarItem1.Name = "ConvertToCardBarItem1"
        '
        'ConvertToTreemapBarItem1
        '
        Me.ConvertToTreemapBarItem1.Id = 64
        Me.ConvertToTreemapBarItem1.Name = "ConvertToTreemapBarItem1"
        '
        'ConvertToChoroplethMapBarItem1
        '
        Me.ConvertToChoroplethMapBarItem1.Id = 65
        Me.ConvertToChoroplethMapBarItem1.Name = "ConvertToChoroplethMapBarItem1"
        '
        'ConvertGeoPointMapBaseBarItem1
        '
        Me.ConvertGeoPointMapBaseBarItem1.Id = 69
        Me.ConvertGeoPointMapBaseBarItem1.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.ConvertToGeoPointMapBarItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.ConvertToBubbleMapBarItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.ConvertToPieMapBarItem1)})
        Me.ConvertGeoPointMapBaseBarItem1.Name = "ConvertGeoPointMapBaseBarItem1"
        '
        'ConvertToGeoPointMapBarItem1
        '
        Me.ConvertToGeoPointMapBarItem1.Id = 66
        Me.ConvertToGeoPointMapBarItem1.Name = "ConvertToGeoPointMapBarItem1"
        '
        'ConvertToBubbleMapBarItem1
        '
        Me.ConvertToBubbleMapBarItem1.Id = 67
        Me.ConvertToBubbleMapBarItem1.Name = "ConvertToBubbleMapBarItem1"
        '
        'ConvertToPieMapBarItem1
        '
        Me.ConvertToPieMapBarItem1.Id = 68
        Me.ConvertToPieMapBarItem1.Name = "ConvertToPieMapBarItem1"
        '
        'ConvertToRangeFilterBarItem1
        '
        Me.ConvertToRangeFilterBarItem1.Id = 70
        Me.ConvertToRangeFilterBarItem1.Name = "ConvertToRangeFilterBarItem1"
        '
        'ConvertToFilterElementsBaseBarItem1
        '
        Me.ConvertToFilterElementsBaseBarItem1.Id = 74
        Me.ConvertToFilterElementsBaseBarItem1.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.ConvertToComboBoxBarItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.ConvertToListBoxBarItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.ConvertToTreeViewBarItem1)})
        Me.ConvertToFilterElementsBaseBarItem1.Name = "ConvertToFilterElementsBaseBarItem1"
        '
        'ConvertToComboBoxBarItem1
        '
        Me.ConvertToComboBoxBarItem1.Id = 71
        Me.ConvertToComboBoxBarItem1.Name = "ConvertToComboBoxBarItem1"
        '
        'ConvertToListBoxBarItem1
        '
        Me.ConvertToListBoxBarItem1.Id = 72
        Me.ConvertToListBoxBarItem1.Name = "ConvertToListBoxBarItem1"
        '
        'ConvertToTreeViewBarItem1
        '
        Me.ConvertToTreeViewBarItem1.Id = 73
        Me.ConvertToTreeViewBarItem1.Name = "ConvertToTreeViewBarItem1"
        '
        'ConvertToBoundImageBarItem1
        '
        Me.ConvertToBoundImageBarItem1.Id = 75
        Me.ConvertToBoundImageBarItem1.Name = "ConvertToBoundImageBarItem1"
        '
        'ConvertToTextBoxBarItem1
        '
        Me.ConvertToTextBoxBarItem1.Id = 76
        Me.ConvertToTextBoxBarItem1.Name = "ConvertToTextBoxBarItem1"
        '
        'RemoveDataItemsBarItem1
        '
        Me.RemoveDataItemsBarItem1.Id = 77
        Me.RemoveDataItemsBarItem1.Name = "RemoveDataItemsBarItem1"
        '
        'TransposeItemBarItem1
        '
        Me.TransposeItemBarItem1.Id = 78
        Me.TransposeItemBarItem1.Name = "TransposeItemBarItem1"
        '
        'EditRulesBarItem1
        '
        Me.EditRulesBarItem1.Id = 79
        Me.EditRulesBarItem1.Name = "EditRulesBarItem1"
        '
        'DeleteGroupBarItem1
        '
        Me.DeleteGroupBarItem1.Id = 80
        Me.DeleteGroupBarItem1.Name = "DeleteGroupBarItem1"
        '
        'DashboardTitleBarItem1
        '
        Me.DashboardTitleBarItem1.Id = 81
        Me.DashboardTitleBarItem1.Name = "DashboardTitleBarItem1"
        '
        'SetCurrencyCultureBarItem1
        '
        Me.SetCurrencyCultureBarItem1.Id = 82
        Me.SetCurrencyCultureBarItem1.Name = "SetCurrencyCultureBarItem1"
        '
        'DashboardColorSchemeBarItem1
        '
        Me.DashboardColorSchemeBarItem1.Id = 83
        Me.DashboardColorSchemeBarItem1.Name = "DashboardColorSchemeBarItem1"
        '
        'DashboardParametersBarItem1
        '
        Me.DashboardParametersBarItem1.Id = 84
        Me.DashboardParametersBarItem1.Name = "DashboardParametersBarItem1"
        '
        'DashboardAutomaticUpdatesBarItem1
        '
        Me.DashboardAutomaticUpdatesBarItem1.Id = 85
        Me.DashboardAutomaticUpdatesBarItem1.Name = "DashboardAutomaticUpdatesBarItem1"
        '
        'UpdateDataBarItem1
        '
        Me.UpdateDataBarItem1.Id = 86
        Me.UpdateDataBarItem1.Name = "UpdateDataBarItem1"
        '
        'DashboardSkinsBarItem1
        '
        Me.DashboardSkinsBarItem1.Gallery.AllowHoverImages = True
        Me.DashboardSkinsBarItem1.Gallery.ColumnCount = 4
        Me.DashboardSkinsBarItem1.Gallery.FixedHoverImageSize = False
        GalleryItemGroup250.Caption = "Standard Skins"
        GalleryItem1.Caption = "DevExpress Style"
        GalleryItem1.Hint = "DevExpress Style"
        GalleryItem1.HoverImage = CType(resources.GetObject("GalleryItem69.HoverImage"), System.Drawing.Image)
        GalleryItem1.Image = CType(resources.GetObject("GalleryItem69.Image"), System.Drawing.Image)
        GalleryItem1.Tag = "DevExpress Style"
        GalleryItem2.Caption = "DevExpress Dark Style"
        GalleryItem2.Hint = "DevExpress Dark Style"
        GalleryItem2.HoverImage = CType(resources.GetObject("GalleryItem70.HoverImage"), System.Drawing.Image)
        GalleryItem2.Image = CType(resources.GetObject("GalleryItem70.Image"), System.Drawing.Image)
        GalleryItem2.Tag = "DevExpress Dark Style"
        GalleryItem3.Caption = "Office 2016 Colorful"
        GalleryItem3.Hint = "Office 2016 Colorful"
        GalleryItem3.HoverImage = CType(resources.GetObject("GalleryItem71.HoverImage"), System.Drawing.Image)
        GalleryItem3.Image = CType(resources.GetObject("GalleryItem71.Image"), System.Drawing.Image)
        GalleryItem3.Tag = "Office 2016 Colorful"
        GalleryItem4.Caption = "Office 2016 Dark"
        GalleryItem4.Hint = "Office 2016 Dark"
        GalleryItem4.HoverImage = CType(resources.GetObject("GalleryItem72.HoverImage"), System.Drawing.Image)
        GalleryItem4.Image = CType(resources.GetObject("GalleryItem72.Image"), System.Drawing.Image)
        GalleryItem4.Tag = "Office 2016 Dark"
        GalleryItem5.Caption = "Office 2016 Black"
        GalleryItem5.Hint = "Office 2016 Black"
        GalleryItem5.HoverImage = CType(resources.GetObject("GalleryItem73.HoverImage"), System.Drawing.Image)
        GalleryItem5.Image = CType(resources.GetObject("GalleryItem73.Image"), System.Drawing.Image)
        GalleryItem5.Tag = "Office 2016 Black"
        GalleryItem6.Caption = "Office 2013 White"
        GalleryItem6.Hint = "Office 2013 White"
        GalleryItem6.HoverImage = CType(resources.GetObject("GalleryItem74.HoverImage"), System.Drawing.Image)
        GalleryItem6.Image = CType(resources.GetObject("GalleryItem74.Image"), System.Drawing.Image)
        GalleryItem6.Tag = "Office 2013"
        GalleryItem7.Caption = "Office 2013 Dark Gray"
        GalleryItem7.Hint = "Office 2013 Dark Gray"
        GalleryItem7.HoverImage = CType(resources.GetObject("GalleryItem75.HoverImage"), System.Drawing.Image)
        GalleryItem7.Image = CType(resources.GetObject("GalleryItem75.Image"), System.Drawing.Image)
        GalleryItem7.Tag = "Office 2013 Dark Gray"
        GalleryItem8.Caption = "Office 2013 Light Gray"
        GalleryItem8.Checked = True
        GalleryItem8.Hint = "Office 2013 Light Gray"
        GalleryItem8.HoverImage = CType(resources.GetObject("GalleryItem76.HoverImage"), System.Drawing.Image)
        GalleryItem8.Image = CType(resources.GetObject("GalleryItem76.Image"), System.Drawing.Image)
        GalleryItem8.Tag = "Office 2013 Light Gray"
        GalleryItem9.Caption = "Office 2010 Blue"
        GalleryItem9.Hint = "Office 2010 Blue"
        GalleryItem9.HoverImage = CType(resources.GetObject("GalleryItem77.HoverImage"), System.Drawing.Image)
        GalleryItem9.Image = CType(resources.GetObject("GalleryItem77.Image"), System.Drawing.Image)
        GalleryItem9.Tag = "Office 2010 Blue"
        GalleryItem10.Caption = "Office 2010 Black"
        GalleryItem10.Hint = "Office 2010 Black"
        GalleryItem10.HoverImage = CType(resources.GetObject("GalleryItem78.HoverImage"), System.Drawing.Image)
        GalleryItem10.Image = CType(resources.GetObject("GalleryItem78.Image"), System.Drawing.Image)
        GalleryItem10.Tag = "Office 2010 Black"
        GalleryItem11.Caption = "Office 2010 Silver"
        GalleryItem11.Hint = "Office 2010 Silver"
        GalleryItem11.HoverImage = CType(resources.GetObject("GalleryItem79.HoverImage"), System.Drawing.Image)
        GalleryItem11.Image = CType(resources.GetObject("GalleryItem79.Image"), System.Drawing.Image)
        GalleryItem11.Tag = "Office 2010 Silver"
        GalleryItem12.Caption = "Visual Studio 2013 Blue"
        GalleryItem12.Hint = "Visual Studio 2013 Blue"
        GalleryItem12.HoverImage = CType(resources.GetObject("GalleryItem80.HoverImage"), System.Drawing.Image)
        GalleryItem12.Image = CType(resources.GetObject("GalleryItem80.Image"), System.Drawing.Image)
        GalleryItem12.Tag = "Visual Studio 2013 Blue"
        GalleryItem13.Caption = "Visual Studio 2013 Dark"
        GalleryItem13.Hint = "Visual Studio 2013 Dark"
        GalleryItem13.HoverImage = CType(resources.GetObject("GalleryItem81.HoverImage"), System.Drawing.Image)
        GalleryItem13.Image = CType(resources.GetObject("GalleryItem81.Image"), System.Drawing.Image)
        GalleryItem13.Tag = "Visual Studio 2013 Dark"
        GalleryItem14.Caption = "Visual Studio 2013 Light"
        GalleryItem14.Hint = "Visual Studio 2013 Light"
        GalleryItem14.HoverImage = CType(resources.GetObject("GalleryItem82.HoverImage"), System.Drawing.Image)
        GalleryItem14.Image = CType(resources.GetObject("GalleryItem82.Image"), System.Drawing.Image)
        GalleryItem14.Tag = "Visual Studio 2013 Light"
        GalleryItem15.Caption = "Seven Classic"
        GalleryItem15.Hint = "Seven Classic"
        GalleryItem15.HoverImage = CType(resources.GetObject("GalleryItem83.HoverImage"), System.Drawing.Image)
        GalleryItem15.Image = CType(resources.GetObject("GalleryItem83.Image"), System.Drawing.Image)
        GalleryItem15.Tag = "Seven Classic"
        GalleryItem16.Caption = "Visual Studio 2010"
        GalleryItem16.Hint = "Visual Studio 2010"
        GalleryItem16.HoverImage = CType(resources.GetObject("GalleryItem84.HoverImage"), System.Drawing.Image)
        GalleryItem16.Image = CType(resources.GetObject("GalleryItem84.Image"), System.Drawing.Image)
        GalleryItem16.Tag = "VS2010"
        GalleryItemGroup250.Items.AddRange(New DevExpress.XtraBars.Ribbon.GalleryItem() {GalleryItem1, GalleryItem2, GalleryItem3, GalleryItem4, GalleryItem5, GalleryItem6, GalleryItem7, GalleryItem8, GalleryItem9, GalleryItem10, GalleryItem11, GalleryItem12, GalleryItem13, GalleryItem14, GalleryItem15, GalleryItem16})
        GalleryItemGroup251.Caption = "Bonus Skins"
        GalleryItemGroup251.Visible = False
        GalleryItemGroup252.Caption = "Theme Skins"
        GalleryItemGroup252.Visible = False
        GalleryItemGroup253.Caption = "Custom Skins"
        GalleryItem17.Caption = "DevExpress Design"
        GalleryItem17.Hint = "DevExpress Design"
        GalleryItem17.HoverImage = CType(resources.GetObject("GalleryItem85.HoverImage"), System.Drawing.Image)
        GalleryItem17.Image = CType(resources.GetObject("GalleryItem85.Image"), System.Drawing.Image)
        GalleryItem17.Tag = "DevExpress Design"
        GalleryItemGroup253.Items.AddRange(New DevExpress.XtraBars.Ribbon.GalleryItem() {GalleryItem17})
        Me.DashboardSkinsBarItem1.Gallery.Groups.AddRange(New DevExpress.XtraBars.Ribbon.GalleryItemGroup() {GalleryItemGroup250, GalleryItemGroup251, GalleryItemGroup252, GalleryItemGroup253})
        Me.DashboardSkinsBarItem1.Gallery.ImageSize = New System.Drawing.Size(32, 16)
        Me.DashboardSkinsBarItem1.Gallery.ItemCheckMode = DevExpress.XtraBars.Ribbon.Gallery.ItemCheckMode.SingleCheck
        Me.DashboardSkinsBarItem1.Gallery.ItemImageLayout = DevExpress.Utils.Drawing.ImageLayoutMode.Squeeze
        Me.DashboardSkinsBarItem1.Gallery.ItemImageLocation = DevExpress.Utils.Locations.Top
        Me.DashboardSkinsBarItem1.Id = 87
        Me.DashboardSkinsBarItem1.ImageOptions.Image = CType(resources.GetObject("DashboardSkinsBarItem1.ImageOptions.Image"), System.Drawing.Image)
        Me.DashboardSkinsBarItem1.ImageOptions.LargeImage = CType(resources.GetObject("DashboardSkinsBarItem1.ImageOptions.LargeImage"), System.Drawing.Image)
        Me.DashboardSkinsBarItem1.Name = "DashboardSkinsBarItem1"
        '
        'EditFilterBarItem1
        '
        Me.EditFilterBarItem1.Id = 88
        Me.EditFilterBarItem1.Name = "EditFilterBarItem1"
        '
        'ClearFilterBarItem1
        '
        Me.ClearFilterBarItem1.Id = 89
        Me.ClearFilterBarItem1.Name = "ClearFilterBarItem1"
        '
        'MasterFilterBarItem1
        '
        Me.MasterFilterBarItem1.Id = 90
        Me.MasterFilterBarItem1.Name = "MasterFilterBarItem1"
        '
        'MultipleValuesMasterFilterBarItem1
        '
        Me.MultipleValuesMasterFilterBarItem1.Id = 91
        Me.MultipleValuesMasterFilterBarItem1.Name = "MultipleValuesMasterFilterBarItem1"
        '
        'DrillDownBarItem1
        '
        Me.DrillDownBarItem1.Id = 92
        Me.DrillDownBarItem1.Name = "DrillDownBarItem1"
        '
        'GroupMasterFilterBarItem1
        '
        Me.GroupMasterFilterBarItem1.Id = 93
        Me.GroupMasterFilterBarItem1.Name = "GroupMasterFilterBarItem1"
        '
        'GroupIgnoreMasterFilterBarItem1
        '
        Me.GroupIgnoreMasterFilterBarItem1.Id = 94
        Me.GroupIgnoreMasterFilterBarItem1.Name = "GroupIgnoreMasterFilterBarItem1"
        '
        'IgnoreMasterFiltersBarItem1
        '
        Me.IgnoreMasterFiltersBarItem1.Id = 95
        Me.IgnoreMasterFiltersBarItem1.Name = "IgnoreMasterFiltersBarItem1"
        '
        'CrossDataSourceFilteringBarItem1
        '
        Me.CrossDataSourceFilteringBarItem1.Id = 96
        Me.CrossDataSourceFilteringBarItem1.Name = "CrossDataSourceFilteringBarItem1"
        '
        'ChartTargetDimensionsArgumentsBarItem1
        '
        Me.ChartTargetDimensionsArgumentsBarItem1.Id = 97
        Me.ChartTargetDimensionsArgumentsBarItem1.Name = "ChartTargetDimensionsArgumentsBarItem1"
        '
        'ChartTargetDimensionsSeriesBarItem1
        '
        Me.ChartTargetDimensionsSeriesBarItem1.Id = 98
        Me.ChartTargetDimensionsSeriesBarItem1.Name = "ChartTargetDimensionsSeriesBarItem1"
        '
        'ChartTargetDimensionsPointsBarItem1
        '
        Me.ChartTargetDimensionsPointsBarItem1.Id = 99
        Me.ChartTargetDimensionsPointsBarItem1.Name = "ChartTargetDimensionsPointsBarItem1"
        '
        'PieTargetDimensionsArgumentsBarItem1
        '
        Me.PieTargetDimensionsArgumentsBarItem1.Id = 100
        Me.PieTargetDimensionsArgumentsBarItem1.Name = "PieTargetDimensionsArgumentsBarItem1"
        '
        'PieTargetDimensionsSeriesBarItem1
        '
        Me.PieTargetDimensionsSeriesBarItem1.Id = 101
        Me.PieTargetDimensionsSeriesBarItem1.Name = "PieTargetDimensionsSeriesBarItem1"
        '
        'PieTargetDimensionsPointsBarItem1
        '
        Me.PieTargetDimensionsPointsBarItem1.Id = 102
        Me.PieTargetDimensionsPointsBarItem1.Name = "PieTargetDimensionsPointsBarItem1"
        '
        'GeoPointMapClusterizationBarItem1
        '
        Me.GeoPointMapClusterizationBarItem1.Id = 103
        Me.GeoPointMapClusterizationBarItem1.Name = "GeoPointMapClusterizationBarItem1"
        '
        'ShowItemCaptionBarItem1
        '
        Me.ShowItemCaptionBarItem1.Id = 104
        Me.ShowItemCaptionBarItem1.Name = "ShowItemCaptionBarItem1"
        '
        'EditItemNamesBarItem1
        '
        Me.EditItemNamesBarItem1.Id = 105
        Me.EditItemNamesBarItem1.Name = "EditItemNamesBarItem1"
        '
        'ContentAutoArrangeBarItem1
        '
        Me.ContentAutoArrangeBarItem1.Id = 106
        Me.ContentAutoArrangeBarItem1.Name = "ContentAutoArrangeBarItem1"
        '
        'ContentArrangeInColumnsBarItem1
        '
        Me.ContentArrangeInColumnsBarItem1.Id = 107
        Me.ContentArrangeInColumnsBarItem1.Name = "ContentArrangeInColumnsBarItem1"
        '
        'ContentArrangeInRowsBarItem1
        '
        Me.ContentArrangeInRowsBarItem1.Id = 108
        Me.ContentArrangeInRowsBarItem1.Name = "ContentArrangeInRowsBarItem1"
        '
        'ContentArrangementCountBarItem1
        '
        Me.ContentArrangementCountBarItem1.Edit = Me.RepositoryItemSpinEdit1
        Me.ContentArrangementCountBarItem1.Id = 109
        Me.ContentArrangementCountBarItem1.Name = "ContentArrangementCountBarItem1"
        '
        'RepositoryItemSpinEdit1
        '
        Me.RepositoryItemSpinEdit1.AutoHeight = False
        Me.RepositoryItemSpinEdit1.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemSpinEdit1.IsFloatValue = False
        Me.RepositoryItemSpinEdit1.Mask.EditMask = "N00"
        Me.RepositoryItemSpinEdit1.MaxValue = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.RepositoryItemSpinEdit1.MinValue = New Decimal(New Integer() {1, 0, 0, 0})
        Me.RepositoryItemSpinEdit1.Name = "RepositoryItemSpinEdit1"
        '
        'GridHorizontalLinesBarItem1
        '
        Me.GridHorizontalLinesBarItem1.Id = 110
        Me.GridHorizontalLinesBarItem1.Name = "GridHorizontalLinesBarItem1"
        '
        'GridVerticalLinesBarItem1
        '
        Me.GridVerticalLinesBarItem1.Id = 111
        Me.GridVerticalLinesBarItem1.Name = "GridVerticalLinesBarItem1"
        '
        'GridBandedRowsBarItem1
        '
        Me.GridBandedRowsBarItem1.Id = 112
        Me.GridBandedRowsBarItem1.Name = "GridBandedRowsBarItem1"
        '
        'GridMergeCellsBarItem1
        '
        Me.GridMergeCellsBarItem1.Id = 113
        Me.GridMergeCellsBarItem1.Name = "GridMergeCellsBarItem1"
        '
        'GridColumnHeadersBarItem1
        '
        Me.GridColumnHeadersBarItem1.Id = 114
        Me.GridColumnHeadersBarItem1.Name = "GridColumnHeadersBarItem1"
        '
        'GridWordWrapBarItem1
        '
        Me.GridWordWrapBarItem1.Id = 115
        Me.GridWordWrapBarItem1.Name = "GridWordWrapBarItem1"
        '
        'GridAutoFitToContentsColumnWidthModeBarItem1
        '
        Me.GridAutoFitToContentsColumnWidthModeBarItem1.Id = 116
        Me.GridAutoFitToContentsColumnWidthModeBarItem1.Name = "GridAutoFitToContentsColumnWidthModeBarItem1"
        '
        'GridAutoFitToGridColumnWidthModeBarItem1
        '
        Me.GridAutoFitToGridColumnWidthModeBarItem1.Id = 117
        Me.GridAutoFitToGridColumnWidthModeBarItem1.Name = "GridAutoFitToGridColumnWidthModeBarItem1"
        '
        'ManualGridColumnWidthModeBarItem1
        '
        Me.ManualGridColumnWidthModeBarItem1.Id = 118
        Me.ManualGridColumnWidthModeBarItem1.Name = "ManualGridColumnWidthModeBarItem1"
        '
        'ChartRotateBarItem1
        '
        Me.ChartRotateBarItem1.Id = 119
        Me.ChartRotateBarItem1.Name = "ChartRotateBarItem1"
        '
        'ChartXAxisSettingsBarItem1
        '
        Me.ChartXAxisSettingsBarItem1.Id = 120
        Me.ChartXAxisSettingsBarItem1.Name = "ChartXAxisSettingsBarItem1"
        '
        'ChartYAxisSettingsBarItem1
        '
        Me.ChartYAxisSettingsBarItem1.Id = 121
        Me.ChartYAxisSettingsBarItem1.Name = "ChartYAxisSettingsBarItem1"
        '
        'ScatterChartRotateBarItem1
        '
        Me.ScatterChartRotateBarItem1.Id = 122
        Me.ScatterChartRotateBarItem1.Name = "ScatterChartRotateBarItem1"
        '
        'ScatterChartXAxisSettingsBarItem1
        '
        Me.ScatterChartXAxisSettingsBarItem1.Id = 123
        Me.ScatterChartXAxisSettingsBarItem1.Name = "ScatterChartXAxisSettingsBarItem1"
        '
        'ScatterChartYAxisSettingsBarItem1
        '
        Me.ScatterChartYAxisSettingsBarItem1.Id = 124
        Me.ScatterChartYAxisSettingsBarItem1.Name = "ScatterChartYAxisSettingsBarItem1"
        '
        'ScatterChartPointLabelOptionsBarItem1
        '
        Me.ScatterChartPointLabelOptionsBarItem1.Id = 125
        Me.ScatterChartPointLabelOptionsBarItem1.Name = "ScatterChartPointLabelOptionsBarItem1"
        '
        'ChartShowLegendBarItem1
        '
        Me.ChartShowLegendBarItem1.Id = 126
        Me.ChartShowLegendBarItem1.Name = "ChartShowLegendBarItem1"
        '
        'GalleryChartLegendPositionItem1
        '
        Me.GalleryChartLegendPositionItem1.Gallery.ColumnCount = 3
        ChartLegendInsideTopLeftHorizontalGalleryItem1.Caption = ""
        ChartLegendInsideTopCenterHorizontalGalleryItem1.Caption = ""
        ChartLegendInsideTopRightHorizontalGalleryItem1.Caption = ""
        ChartLegendInsideBottomLeftHorizontalGalleryItem1.Caption = ""
        ChartLegendInsideBottomCenterHorizontalGalleryItem1.Caption = ""
        ChartLegendInsideBottomRightHorizontalGalleryItem1.Caption = ""
        ChartInsideHorizontalLegendGalleryGroup1.Items.AddRange(New DevExpress.XtraBars.Ribbon.GalleryItem() {ChartLegendInsideTopLeftHorizontalGalleryItem1, ChartLegendInsideTopCenterHorizontalGalleryItem1, ChartLegendInsideTopRightHorizontalGalleryItem1, ChartLegendInsideBottomLeftHorizontalGalleryItem1, ChartLegendInsideBottomCenterHorizontalGalleryItem1, ChartLegendInsideBottomRightHorizontalGalleryItem1})
        ChartLegendInsideTopLeftVerticalGalleryItem1.Caption = ""
        ChartLegendInsideTopCenterVerticalGalleryItem1.Caption = ""
        ChartLegendInsideTopRightVerticalGalleryItem1.Caption = ""
        ChartLegendInsideBottomLeftVerticalGalleryItem1.Caption = ""
        ChartLegendInsideBottomCenterVerticalGalleryItem1.Caption = ""
        ChartLegendInsideBottomRightVerticalGalleryItem1.Caption = ""
        ChartInsideVerticalLegendGalleryGroup1.Items.AddRange(New DevExpress.XtraBars.Ribbon.GalleryItem() {ChartLegendInsideTopLeftVerticalGalleryItem1, ChartLegendInsideTopCenterVerticalGalleryItem1, ChartLegendInsideTopRightVerticalGalleryItem1, ChartLegendInsideBottomLeftVerticalGalleryItem1, ChartLegendInsideBottomCenterVerticalGalleryItem1, ChartLegendInsideBottomRightVerticalGalleryItem1})
        ChartLegendOutsideTopLeftHorizontalGalleryItem1.Caption = ""
        ChartLegendOutsideTopCenterHorizontalGalleryItem1.Caption = ""
        ChartLegendOutsideTopRightHorizontalGalleryItem1.Caption = ""
        ChartLegendOutsideBottomLeftHorizontalGalleryItem1.Caption = ""
        ChartLegendOutsideBottomCenterHorizontalGalleryItem1.Caption = ""
        ChartLegendOutsideBottomRightHorizontalGalleryItem1.Caption = ""
        ChartOutsideHorizontalLegendGalleryGroup1.Items.AddRange(New DevExpress.XtraBars.Ribbon.GalleryItem() {ChartLegendOutsideTopLeftHorizontalGalleryItem1, ChartLegendOutsideTopCenterHorizontalGalleryItem1, ChartLegendOutsideTopRightHorizontalGalleryItem1, ChartLegendOutsideBottomLeftHorizontalGalleryItem1, ChartLegendOutsideBottomCenterHorizontalGalleryItem1, ChartLegendOutsideBottomRightHorizontalGalleryItem1})
        ChartLegendOutsideTopLeftVerticalGalleryItem1.Caption = ""
        ChartLegendOutsideTopRightVerticalGalleryItem1.Caption = ""
        ChartLegendOutsideBottomLeftVerticalGalleryItem1.Caption = ""
        ChartLegendOutsideBottomRightVerticalGalleryItem1.Caption = ""
        ChartOutsideVerticalLegendGalleryGroup1.Items.AddRange(New DevExpress.XtraBars.Ribbon.GalleryItem() {ChartLegendOutsideTopLeftVerticalGalleryItem1, ChartLegendOutsideTopRightVerticalGalleryItem1, ChartLegendOutsideBottomLeftVerticalGalleryItem1, ChartLegendOutsideBottomRightVerticalGalleryItem1})
        Me.GalleryChartLegendPositionItem1.Gallery.Groups.AddRange(New DevExpress.XtraBars.Ribbon.GalleryItemGroup() {ChartInsideHorizontalLegendGalleryGroup1, ChartInsideVerticalLegendGalleryGroup1, ChartOutsideHorizontalLegendGalleryGroup1, ChartOutsideVerticalLegendGalleryGroup1})
        Me.GalleryChartLegendPositionItem1.Gallery.ImageSize = New System.Drawing.Size(32, 32)
        Me.GalleryChartLegendPositionItem1.Gallery.RowCount = 8
        Me.GalleryChartLegendPositionItem1.Id = 127
        Me.GalleryChartLegendPositionItem1.Name = "GalleryChartLegendPositionItem1"
        '
        'ScatterChartShowLegendBarItem1
        '
        Me.ScatterChartShowLegendBarItem1.Id = 128
        Me.ScatterChartShowLegendBarItem1.Name = "ScatterChartShowLegendBarItem1"
        '
        'GalleryScatterChartLegendPositionItem1
        '
        Me.GalleryScatterChartLegendPositionItem1.Gallery.ColumnCount = 3
        ChartLegendInsideTopLeftHorizontalGalleryItem2.Caption = ""
        ChartLegendInsideTopCenterHorizontalGalleryItem2.Caption = ""
        ChartLegendInsideTopRightHorizontalGalleryItem2.Caption = ""
        ChartLegendInsideBottomLeftHorizontalGalleryItem2.Caption = ""
        ChartLegendInsideBottomCenterHorizontalGalleryItem2.Caption = ""
        ChartLegendInsideBottomRightHorizontalGalleryItem2.Caption = ""
        ChartInsideHorizontalLegendGalleryGroup2.Items.AddRange(New DevExpress.XtraBars.Ribbon.GalleryItem() {ChartLegendInsideTopLeftHorizontalGalleryItem2, ChartLegendInsideTopCenterHorizontalGalleryItem2, ChartLegendInsideTopRightHorizontalGalleryItem2, ChartLegendInsideBottomLeftHorizontalGalleryItem2, ChartLegendInsideBottomCenterHorizontalGalleryItem2, ChartLegendInsideBottomRightHorizontalGalleryItem2})
        ChartLegendInsideTopLeftVerticalGalleryItem2.Caption = ""
        ChartLegendInsideTopCenterVerticalGalleryItem2.Caption = ""
        ChartLegendInsideTopRightVerticalGalleryItem2.Caption = ""
        ChartLegendInsideBottomLeftVerticalGalleryItem2.Caption = ""
        ChartLegendInsideBottomCenterVerticalGalleryItem2.Caption = ""
        ChartLegendInsideBottomRightVerticalGalleryItem2.Caption = ""
        ChartInsideVerticalLegendGalleryGroup2.Items.AddRange(New DevExpress.XtraBars.Ribbon.GalleryItem() {ChartLegendInsideTopLeftVerticalGalleryItem2, ChartLegendInsideTopCenterVerticalGalleryItem2, ChartLegendInsideTopRightVerticalGalleryItem2, ChartLegendInsideBottomLeftVerticalGalleryItem2, ChartLegendInsideBottomCenterVerticalGalleryItem2, ChartLegendInsideBottomRightVerticalGalleryItem2})
        ChartLegendOutsideTopLeftHorizontalGalleryItem2.Caption = ""
        ChartLegendOutsideTopCenterHorizontalGalleryItem2.Caption = ""
        ChartLegendOutsideTopRightHorizontalGalleryItem2.Caption = ""
        ChartLegendOutsideBottomLeftHorizontalGalleryItem2.Caption = ""
        ChartLegendOutsideBottomCenterHorizontalGalleryItem2.Caption = ""
        ChartLegendOutsideBottomRightHorizontalGalleryItem2.Caption = ""
        ChartOutsideHorizontalLegendGalleryGroup2.Items.AddRange(New DevExpress.XtraBars.Ribbon.GalleryItem() {ChartLegendOutsideTopLeftHorizontalGalleryItem2, ChartLegendOutsideTopCenterHorizontalGalleryItem2, ChartLegendOutsideTopRightHorizontalGalleryItem2, ChartLegendOutsideBottomLeftHorizontalGalleryItem2, ChartLegendOutsideBottomCenterHorizontalGalleryItem2, ChartLegendOutsideBottomRightHorizontalGalleryItem2})
        ChartLegendOutsideTopLeftVerticalGalleryItem2.Caption = ""
        ChartLegendOutsideTopRightVerticalGalleryItem2.Caption = ""
        ChartLegendOutsideBottomLeftVerticalGalleryItem2.Caption = ""
        ChartLegendOutsideBottomRightVerticalGalleryItem2.Caption = ""
        ChartOutsideVerticalLegendGalleryGroup2.Items.AddRange(New DevExpress.XtraBars.Ribbon.GalleryItem() {ChartLegendOutsideTopLeftVerticalGalleryItem2, ChartLegendOutsideTopRightVerticalGalleryItem2, ChartLegendOutsideBottomLeftVerticalGalleryItem2, ChartLegendOutsideBottomRightVerticalGalleryItem2})
        Me.GalleryScatterChartLegendPositionItem1.Gallery.Groups.AddRange(New DevExpress.XtraBars.Ribbon.GalleryItemGroup() {ChartInsideHorizontalLegendGalleryGroup2, ChartInsideVerticalLegendGalleryGroup2, ChartOutsideHorizontalLegendGalleryGroup2, ChartOutsideVerticalLegendGalleryGroup2})
        Me.GalleryScatterChartLegendPositionItem1.Gallery.ImageSize = New System.Drawing.Size(32, 32)
        Me.GalleryScatterChartLegendPositionItem1.Gallery.RowCount = 8
        Me.GalleryScatterChartLegendPositionItem1.Id = 129
        Me.GalleryScatterChartLegendPositionItem1.Name = "GalleryScatterChartLegendPositionItem1"
        '
        'GalleryChartSeriesTypeItem1
        '
        ChartBarSeriesGalleryItem1.Caption = ""
        ChartStackedBarSeriesGalleryItem1.Caption = ""
        ChartFullStackedBarSeriesGalleryItem1.Caption = ""
        ChartBarSeriesGalleryGroup1.Items.AddRange(New DevExpress.XtraBars.Ribbon.GalleryItem() {ChartBarSeriesGalleryItem1, ChartStackedBarSeriesGalleryItem1, ChartFullStackedBarSeriesGalleryItem1})
        ChartPointSeriesGalleryItem1.Caption = ""
        ChartLineSeriesGalleryItem1.Caption = ""
        ChartStackedLineSeriesGalleryItem1.Caption = ""
        ChartFullStackedLineSeriesGalleryItem1.Caption = ""
        ChartStepLineSeriesGalleryItem1.Caption = ""
        ChartSplineSeriesGalleryItem1.Caption = ""
        ChartPointLineSeriesGalleryGroup1.Items.AddRange(New DevExpress.XtraBars.Ribbon.GalleryItem() {ChartPointSeriesGalleryItem1, ChartLineSeriesGalleryItem1, ChartStackedLineSeriesGalleryItem1, ChartFullStackedLineSeriesGalleryItem1, ChartStepLineSeriesGalleryItem1, ChartSplineSeriesGalleryItem1})
        ChartAreaSeriesGalleryItem1.Caption = ""
        ChartStackedAreaSeriesGalleryItem1.Caption = ""
        ChartFullStackedAreaSeriesGalleryItem1.Caption = ""
        ChartStepAreaSeriesGalleryItem1.Caption = ""
        ChartSplineAreaSeriesGalleryItem1.Caption = ""
        ChartStackedSplineAreaSeriesGalleryItem1.Caption = ""
        ChartFullStackedSplineAreaSeriesGalleryItem1.Caption = ""
        ChartAreaSeriesGalleryGroup1.Items.AddRange(New DevExpress.XtraBars.Ribbon.GalleryItem() {ChartAreaSeriesGalleryItem1, ChartStackedAreaSeriesGalleryItem1, ChartFullStackedAreaSeriesGalleryItem1, ChartStepAreaSeriesGalleryItem1, ChartSplineAreaSeriesGalleryItem1, ChartStackedSplineAreaSeriesGalleryItem1, ChartFullStackedSplineAreaSeriesGalleryItem1})
        ChartSideBySideRangeBarSeriesGalleryItem1.Caption = ""
        ChartRangeAreaSeriesGalleryItem1.Caption = ""
        ChartRangeSeriesGalleryGroup1.Items.AddRange(New DevExpress.XtraBars.Ribbon.GalleryItem() {ChartSideBySideRangeBarSeriesGalleryItem1, ChartRangeAreaSeriesGalleryItem1})
        ChartWeightedSeriesGalleryItem1.Caption = ""
        ChartBubbleSeriesGalleryGroup1.Items.AddRange(New DevExpress.XtraBars.Ribbon.GalleryItem() {ChartWeightedSeriesGalleryItem1})
        ChartHighLowCloseSeriesGalleryItem1.Caption = ""
        ChartCandleStickSeriesGalleryItem1.Caption = ""
        ChartStockSeriesGalleryItem1.Caption = ""
        ChartFinancialSeriesGalleryGroup1.Items.AddRange(New DevExpress.XtraBars.Ribbon.GalleryItem() {ChartHighLowCloseSeriesGalleryItem1, ChartCandleStickSeriesGalleryItem1, ChartStockSeriesGalleryItem1})
        Me.GalleryChartSeriesTypeItem1.Gallery.Groups.AddRange(New DevExpress.XtraBars.Ribbon.GalleryItemGroup() {ChartBarSeriesGalleryGroup1, ChartPointLineSeriesGalleryGroup1, ChartAreaSeriesGalleryGroup1, ChartRangeSeriesGalleryGroup1, ChartBubbleSeriesGalleryGroup1, ChartFinancialSeriesGalleryGroup1})
        Me.GalleryChartSeriesTypeItem1.Gallery.ImageSize = New System.Drawing.Size(32, 32)
        Me.GalleryChartSeriesTypeItem1.Gallery.RowCount = 8
        Me.GalleryChartSeriesTypeItem1.Id = 130
        Me.GalleryChartSeriesTypeItem1.Name = "GalleryChartSeriesTypeItem1"
        '
        'PieLabelsDataLabelsBarItem1
        '
        Me.PieLabelsDataLabelsBarItem1.Id = 131
        Me.PieLabelsDataLabelsBarItem1.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.PieLabelsDataLabelsNoneBarItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.PieLabelsDataLabelArgumentBarItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.PieLabelsDataLabelsValueBarItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.PieLabelsDataLabelsArgumentAndValueBarItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.PieLabelsDataLabelsPercentBarItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.PieLabelsDataLabelsValueAndPercentBarItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.PieLabelsDataLabelsArgumentAndPercentBarItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.PieLabelsDataLabelsArgumentValueAndPercentBarItem1)})
        Me.PieLabelsDataLabelsBarItem1.Name = "PieLabelsDataLabelsBarItem1"
        Me.PieLabelsDataLabelsBarItem1.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionInMenu
        '
        'PieLabelsDataLabelsNoneBarItem1
        '
        Me.PieLabelsDataLabelsNoneBarItem1.Id = 132
        Me.PieLabelsDataLabelsNoneBarItem1.Name = "PieLabelsDataLabelsNoneBarItem1"
        '
        'PieLabelsDataLabelArgumentBarItem1
        '
        Me.PieLabelsDataLabelArgumentBarItem1.Id = 133
        Me.PieLabelsDataLabelArgumentBarItem1.Name = "PieLabelsDataLabelArgumentBarItem1"
        '
        'PieLabelsDataLabelsValueBarItem1
        '
        Me.PieLabelsDataLabelsValueBarItem1.Id = 134
        Me.PieLabelsDataLabelsValueBarItem1.Name = "PieLabelsDataLabelsValueBarItem1"
        '
        'PieLabelsDataLabelsArgumentAndValueBarItem1
        '
        Me.PieLabelsDataLabelsArgumentAndValueBarItem1.Id = 135
        Me.PieLabelsDataLabelsArgumentAndValueBarItem1.Name = "PieLabelsDataLabelsArgumentAndValueBarItem1"
        '
        'PieLabelsDataLabelsPercentBarItem1
        '
        Me.PieLabelsDataLabelsPercentBarItem1.Id = 136
        Me.PieLabelsDataLabelsPercentBarItem1.Name = "PieLabelsDataLabelsPercentBarItem1"
        '
        'PieLabelsDataLabelsValueAndPercentBarItem1
        '
        Me.PieLabelsDataLabelsValueAndPercentBarItem1.Id = 137
        Me.PieLabelsDataLabelsValueAndPercentBarItem1.Name = "PieLabelsDataLabelsValueAndPercentBarItem1"
        '
        'PieLabelsDataLabelsArgumentAndPercentBarItem1
        '
        Me.PieLabelsDataLabelsArgumentAndPercentBarItem1.Id = 138
        Me.PieLabelsDataLabelsArgumentAndPercentBarItem1.Name = "PieLabelsDataLabelsArgumentAndPercentBarItem1"
        '
        'PieLabelsDataLabelsArgumentValueAndPercentBarItem1
        '
        Me.PieLabelsDataLabelsArgumentValueAndPercentBarItem1.Id = 139
        Me.PieLabelsDataLabelsArgumentValueAndPercentBarItem1.Name = "PieLabelsDataLabelsArgumentValueAndPercentBarItem1"
        '
        'PieTooltipsBarItem1
        '
        Me.PieTooltipsBarItem1.Id = 140
        Me.PieTooltipsBarItem1.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.PieLabelsTooltipsNoneBarItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.PieLabelsTooltipsArgumentBarItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.PieLabelsTooltipsValueBarItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.PieLabelsTooltipsArgumentAndValueBarItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.PieLabelsTooltipsPercentBarItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.PieLabelsTooltipsValueAndPercentBarItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.PieLabelsTooltipsArgumentAndPercentBarItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.PieLabelsTooltipsArgumentValueAndPercentBarItem1)})
        Me.PieTooltipsBarItem1.Name = "PieTooltipsBarItem1"
        Me.PieTooltipsBarItem1.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionInMenu
        '
        'PieLabelsTooltipsNoneBarItem1
        '
        Me.PieLabelsTooltipsNoneBarItem1.Id = 141
        Me.PieLabelsTooltipsNoneBarItem1.Name = "PieLabelsTooltipsNoneBarItem1"
        '
        'PieLabelsTooltipsArgumentBarItem1
        '
        Me.PieLabelsTooltipsArgumentBarItem1.Id = 142
        Me.PieLabelsTooltipsArgumentBarItem1.Name = "PieLabelsTooltipsArgumentBarItem1"
        '
        'PieLabelsTooltipsValueBarItem1
        '
        Me.PieLabelsTooltipsValueBarItem1.Id = 143
        Me.PieLabelsTooltipsValueBarItem1.Name = "PieLabelsTooltipsValueBarItem1"
        '
        'PieLabelsTooltipsArgumentAndValueBarItem1
        '
        Me.PieLabelsTooltipsArgumentAndValueBarItem1.Id = 144
        Me.PieLabelsTooltipsArgumentAndValueBarItem1.Name = "PieLabelsTooltipsArgumentAndValueBarItem1"
        '
        'PieLabelsTooltipsPercentBarItem1
        '
        Me.PieLabelsTooltipsPercentBarItem1.Id = 145
        Me.PieLabelsTooltipsPercentBarItem1.Name = "PieLabelsTooltipsPercentBarItem1"
        '
        'PieLabelsTooltipsValueAndPercentBarItem1
        '
        Me.PieLabelsTooltipsValueAndPercentBarItem1.Id = 146
    End Sub
End Class
