Partial Public Class frm_D_Designer
    Inherits Form

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart4()
        Dim RangePointLineSeriesGalleryGroup1 As DevExpress.DashboardWin.Bars.RangePointLineSeriesGalleryGroup = New DevExpress.DashboardWin.Bars.RangePointLineSeriesGalleryGroup()
        Dim RangeLineSeriesGalleryItem1 As DevExpress.DashboardWin.Bars.RangeLineSeriesGalleryItem = New DevExpress.DashboardWin.Bars.RangeLineSeriesGalleryItem()
        Dim RangeStackedLineSeriesGalleryItem1 As DevExpress.DashboardWin.Bars.RangeStackedLineSeriesGalleryItem = New DevExpress.DashboardWin.Bars.RangeStackedLineSeriesGalleryItem()
        Dim RangeFullStackedLineSeriesGalleryItem1 As DevExpress.DashboardWin.Bars.RangeFullStackedLineSeriesGalleryItem = New DevExpress.DashboardWin.Bars.RangeFullStackedLineSeriesGalleryItem()
        Dim RangeAreaSeriesGalleryGroup1 As DevExpress.DashboardWin.Bars.RangeAreaSeriesGalleryGroup = New DevExpress.DashboardWin.Bars.RangeAreaSeriesGalleryGroup()
        Dim RangeAreaSeriesGalleryItem1 As DevExpress.DashboardWin.Bars.RangeAreaSeriesGalleryItem = New DevExpress.DashboardWin.Bars.RangeAreaSeriesGalleryItem()
        Dim RangeStackedAreaSeriesGalleryItem1 As DevExpress.DashboardWin.Bars.RangeStackedAreaSeriesGalleryItem = New DevExpress.DashboardWin.Bars.RangeStackedAreaSeriesGalleryItem()
        Dim RangeFullStackedAreaSeriesGalleryItem1 As DevExpress.DashboardWin.Bars.RangeFullStackedAreaSeriesGalleryItem = New DevExpress.DashboardWin.Bars.RangeFullStackedAreaSeriesGalleryItem()
        Dim RangeBarSeriesGalleryGroup1 As DevExpress.DashboardWin.Bars.RangeBarSeriesGalleryGroup = New DevExpress.DashboardWin.Bars.RangeBarSeriesGalleryGroup()
        Dim RangeBarSeriesGalleryItem1 As DevExpress.DashboardWin.Bars.RangeBarSeriesGalleryItem = New DevExpress.DashboardWin.Bars.RangeBarSeriesGalleryItem()
        Dim RangeStackedBarSeriesGalleryItem1 As DevExpress.DashboardWin.Bars.RangeStackedBarSeriesGalleryItem = New DevExpress.DashboardWin.Bars.RangeStackedBarSeriesGalleryItem()
        Dim RangeFullStackedBarSeriesGalleryItem1 As DevExpress.DashboardWin.Bars.RangeFullStackedBarSeriesGalleryItem = New DevExpress.DashboardWin.Bars.RangeFullStackedBarSeriesGalleryItem()
        Dim MapVerticalLegendGalleryGroup1 As DevExpress.DashboardWin.Bars.MapVerticalLegendGalleryGroup = New DevExpress.DashboardWin.Bars.MapVerticalLegendGalleryGroup()
        Dim MapLegendTopLeftVerticalGalleryItem1 As DevExpress.DashboardWin.Bars.MapLegendTopLeftVerticalGalleryItem = New DevExpress.DashboardWin.Bars.MapLegendTopLeftVerticalGalleryItem()
        Dim MapLegendTopCenterVerticalGalleryItem1 As DevExpress.DashboardWin.Bars.MapLegendTopCenterVerticalGalleryItem = New DevExpress.DashboardWin.Bars.MapLegendTopCenterVerticalGalleryItem()
        Dim MapLegendTopRightVerticalGalleryItem1 As DevExpress.DashboardWin.Bars.MapLegendTopRightVerticalGalleryItem = New DevExpress.DashboardWin.Bars.MapLegendTopRightVerticalGalleryItem()
        Dim MapLegendBottomLeftVerticalGalleryItem1 As DevExpress.DashboardWin.Bars.MapLegendBottomLeftVerticalGalleryItem = New DevExpress.DashboardWin.Bars.MapLegendBottomLeftVerticalGalleryItem()
        Dim MapLegendBottomCenterVerticalGalleryItem1 As DevExpress.DashboardWin.Bars.MapLegendBottomCenterVerticalGalleryItem = New DevExpress.DashboardWin.Bars.MapLegendBottomCenterVerticalGalleryItem()
        Dim MapLegendBottomRightVerticalGalleryItem1 As DevExpress.DashboardWin.Bars.MapLegendBottomRightVerticalGalleryItem = New DevExpress.DashboardWin.Bars.MapLegendBottomRightVerticalGalleryItem()
        Dim MapHorizontalLegendGalleryGroup1 As DevExpress.DashboardWin.Bars.MapHorizontalLegendGalleryGroup = New DevExpress.DashboardWin.Bars.MapHorizontalLegendGalleryGroup()
        Dim MapLegendTopLeftHorizontalGalleryItem1 As DevExpress.DashboardWin.Bars.MapLegendTopLeftHorizontalGalleryItem = New DevExpress.DashboardWin.Bars.MapLegendTopLeftHorizontalGalleryItem()
        Dim MapLegendTopCenterHorizontalGalleryItem1 As DevExpress.DashboardWin.Bars.MapLegendTopCenterHorizontalGalleryItem = New DevExpress.DashboardWin.Bars.MapLegendTopCenterHorizontalGalleryItem()
        Dim MapLegendTopRightHorizontalGalleryItem1 As DevExpress.DashboardWin.Bars.MapLegendTopRightHorizontalGalleryItem = New DevExpress.DashboardWin.Bars.MapLegendTopRightHorizontalGalleryItem()
        Dim MapLegendBottomLeftHorizontalGalleryItem1 As DevExpress.DashboardWin.Bars.MapLegendBottomLeftHorizontalGalleryItem = New DevExpress.DashboardWin.Bars.MapLegendBottomLeftHorizontalGalleryItem()
        Dim MapLegendBottomCenterHorizontalGalleryItem1 As DevExpress.DashboardWin.Bars.MapLegendBottomCenterHorizontalGalleryItem = New DevExpress.DashboardWin.Bars.MapLegendBottomCenterHorizontalGalleryItem()
        Dim MapLegendBottomRightHorizontalGalleryItem1 As DevExpress.DashboardWin.Bars.MapLegendBottomRightHorizontalGalleryItem = New DevExpress.DashboardWin.Bars.MapLegendBottomRightHorizontalGalleryItem()
        Dim MapWeightedLegendGalleryGroup1 As DevExpress.DashboardWin.Bars.MapWeightedLegendGalleryGroup = New DevExpress.DashboardWin.Bars.MapWeightedLegendGalleryGroup()
        Dim MapWeightedLegendTopLeftGalleryItem1 As DevExpress.DashboardWin.Bars.MapWeightedLegendTopLeftGalleryItem = New DevExpress.DashboardWin.Bars.MapWeightedLegendTopLeftGalleryItem()
        Dim MapWeightedLegendTopCenterGalleryItem1 As DevExpress.DashboardWin.Bars.MapWeightedLegendTopCenterGalleryItem = New DevExpress.DashboardWin.Bars.MapWeightedLegendTopCenterGalleryItem()
        Dim MapWeightedLegendTopRightGalleryItem1 As DevExpress.DashboardWin.Bars.MapWeightedLegendTopRightGalleryItem = New DevExpress.DashboardWin.Bars.MapWeightedLegendTopRightGalleryItem()
        Dim MapWeightedLegendBottomLeftGalleryItem1 As DevExpress.DashboardWin.Bars.MapWeightedLegendBottomLeftGalleryItem = New DevExpress.DashboardWin.Bars.MapWeightedLegendBottomLeftGalleryItem()
        Dim MapWeightedLegendBottomCenterGalleryItem1 As DevExpress.DashboardWin.Bars.MapWeightedLegendBottomCenterGalleryItem = New DevExpress.DashboardWin.Bars.MapWeightedLegendBottomCenterGalleryItem()
        Dim MapWeightedLegendBottomRightGalleryItem1 As DevExpress.DashboardWin.Bars.MapWeightedLegendBottomRightGalleryItem = New DevExpress.DashboardWin.Bars.MapWeightedLegendBottomRightGalleryItem()
        Me.PieLabelsTooltipsValueAndPercentBarItem1.Name = "PieLabelsTooltipsValueAndPercentBarItem1"
        Me.PieLabelsTooltipsArgumentAndPercentBarItem1.Id = 147
        Me.PieLabelsTooltipsArgumentAndPercentBarItem1.Name = "PieLabelsTooltipsArgumentAndPercentBarItem1"
        Me.PieLabelsTooltipsArgumentValueAndPercentBarItem1.Id = 148
        Me.PieLabelsTooltipsArgumentValueAndPercentBarItem1.Name = "PieLabelsTooltipsArgumentValueAndPercentBarItem1"
        Me.PieStylePieBarItem1.Id = 149
        Me.PieStylePieBarItem1.Name = "PieStylePieBarItem1"
        Me.PieStyleDonutBarItem1.Id = 150
        Me.PieStyleDonutBarItem1.Name = "PieStyleDonutBarItem1"
        Me.PieShowCaptionsBarItem1.Id = 151
        Me.PieShowCaptionsBarItem1.Name = "PieShowCaptionsBarItem1"
        Me.GaugeStyleFullCircularBarItem1.Id = 152
        Me.GaugeStyleFullCircularBarItem1.Name = "GaugeStyleFullCircularBarItem1"
        Me.GaugeStyleHalfCircularBarItem1.Id = 153
        Me.GaugeStyleHalfCircularBarItem1.Name = "GaugeStyleHalfCircularBarItem1"
        Me.GaugeStyleLeftQuarterCircularBarItem1.Id = 154
        Me.GaugeStyleLeftQuarterCircularBarItem1.Name = "GaugeStyleLeftQuarterCircularBarItem1"
        Me.GaugeStyleRightQuarterCircularBarItem1.Id = 155
        Me.GaugeStyleRightQuarterCircularBarItem1.Name = "GaugeStyleRightQuarterCircularBarItem1"
        Me.GaugeStyleThreeForthCircularBarItem1.Id = 156
        Me.GaugeStyleThreeForthCircularBarItem1.Name = "GaugeStyleThreeForthCircularBarItem1"
        Me.GaugeStyleLinearHorizontalBarItem1.Id = 157
        Me.GaugeStyleLinearHorizontalBarItem1.Name = "GaugeStyleLinearHorizontalBarItem1"
        Me.GaugeStyleLinearVerticalBarItem1.Id = 158
        Me.GaugeStyleLinearVerticalBarItem1.Name = "GaugeStyleLinearVerticalBarItem1"
        Me.GaugeShowCaptionsBarItem1.Id = 159
        Me.GaugeShowCaptionsBarItem1.Name = "GaugeShowCaptionsBarItem1"
        Me.ImageLoadBarItem1.Id = 160
        Me.ImageLoadBarItem1.Name = "ImageLoadBarItem1"
        Me.ImageImportBarItem1.Id = 161
        Me.ImageImportBarItem1.Name = "ImageImportBarItem1"
        Me.ImageSizeModeClipBarItem1.Id = 162
        Me.ImageSizeModeClipBarItem1.Name = "ImageSizeModeClipBarItem1"
        Me.ImageSizeModeStretchBarItem1.Id = 163
        Me.ImageSizeModeStretchBarItem1.Name = "ImageSizeModeStretchBarItem1"
        Me.ImageSizeModeSqueezeBarItem1.Id = 164
        Me.ImageSizeModeSqueezeBarItem1.Name = "ImageSizeModeSqueezeBarItem1"
        Me.ImageSizeModeZoomBarItem1.Id = 165
        Me.ImageSizeModeZoomBarItem1.Name = "ImageSizeModeZoomBarItem1"
        Me.ImageAlignmentTopLeftBarItem1.Id = 166
        Me.ImageAlignmentTopLeftBarItem1.Name = "ImageAlignmentTopLeftBarItem1"
        Me.ImageAlignmentTopLeftBarItem1.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithoutText
        Me.ImageAlignmentCenterLeftBarItem1.Id = 167
        Me.ImageAlignmentCenterLeftBarItem1.Name = "ImageAlignmentCenterLeftBarItem1"
        Me.ImageAlignmentCenterLeftBarItem1.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithoutText
        Me.ImageAlignmentBottomLeftBarItem1.Id = 168
        Me.ImageAlignmentBottomLeftBarItem1.Name = "ImageAlignmentBottomLeftBarItem1"
        Me.ImageAlignmentBottomLeftBarItem1.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithoutText
        Me.ImageAlignmentTopCenterBarItem1.Id = 169
        Me.ImageAlignmentTopCenterBarItem1.Name = "ImageAlignmentTopCenterBarItem1"
        Me.ImageAlignmentTopCenterBarItem1.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithoutText
        Me.ImageAlignmentCenterCenterBarItem1.Id = 170
        Me.ImageAlignmentCenterCenterBarItem1.Name = "ImageAlignmentCenterCenterBarItem1"
        Me.ImageAlignmentCenterCenterBarItem1.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithoutText
        Me.ImageAlignmentBottomCenterBarItem1.Id = 171
        Me.ImageAlignmentBottomCenterBarItem1.Name = "ImageAlignmentBottomCenterBarItem1"
        Me.ImageAlignmentBottomCenterBarItem1.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithoutText
        Me.ImageAlignmentTopRightBarItem1.Id = 172
        Me.ImageAlignmentTopRightBarItem1.Name = "ImageAlignmentTopRightBarItem1"
        Me.ImageAlignmentTopRightBarItem1.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithoutText
        Me.ImageAlignmentCenterRightBarItem1.Id = 173
        Me.ImageAlignmentCenterRightBarItem1.Name = "ImageAlignmentCenterRightBarItem1"
        Me.ImageAlignmentCenterRightBarItem1.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithoutText
        Me.ImageAlignmentBottomRightBarItem1.Id = 174
        Me.ImageAlignmentBottomRightBarItem1.Name = "ImageAlignmentBottomRightBarItem1"
        Me.ImageAlignmentBottomRightBarItem1.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithoutText
        Me.TextBoxEditTextBarItem1.Id = 175
        Me.TextBoxEditTextBarItem1.Name = "TextBoxEditTextBarItem1"
        Me.TextBoxInsertFieldBarItem1.Id = 176
        Me.TextBoxInsertFieldBarItem1.Name = "TextBoxInsertFieldBarItem1"
        CType(Me.GalleryRangeFilterSeriesTypeItem1.Gallery, DevExpress.XtraBars.Ribbon.Gallery.BaseGallery).ColumnCount = 3
        RangeLineSeriesGalleryItem1.Caption = ""
        RangeStackedLineSeriesGalleryItem1.Caption = ""
        RangeFullStackedLineSeriesGalleryItem1.Caption = ""
        RangePointLineSeriesGalleryGroup1.Items.AddRange(New DevExpress.XtraBars.Ribbon.GalleryItem() {RangeLineSeriesGalleryItem1, RangeStackedLineSeriesGalleryItem1, RangeFullStackedLineSeriesGalleryItem1})
        RangeAreaSeriesGalleryItem1.Caption = ""
        RangeStackedAreaSeriesGalleryItem1.Caption = ""
        RangeFullStackedAreaSeriesGalleryItem1.Caption = ""
        RangeAreaSeriesGalleryGroup1.Items.AddRange(New DevExpress.XtraBars.Ribbon.GalleryItem() {RangeAreaSeriesGalleryItem1, RangeStackedAreaSeriesGalleryItem1, RangeFullStackedAreaSeriesGalleryItem1})
        RangeBarSeriesGalleryItem1.Caption = ""
        RangeStackedBarSeriesGalleryItem1.Caption = ""
        RangeFullStackedBarSeriesGalleryItem1.Caption = ""
        RangeBarSeriesGalleryGroup1.Items.AddRange(New DevExpress.XtraBars.Ribbon.GalleryItem() {RangeBarSeriesGalleryItem1, RangeStackedBarSeriesGalleryItem1, RangeFullStackedBarSeriesGalleryItem1})
        CType(Me.GalleryRangeFilterSeriesTypeItem1.Gallery, DevExpress.XtraBars.Ribbon.Gallery.BaseGallery).Groups.AddRange(New DevExpress.XtraBars.Ribbon.GalleryItemGroup() {RangePointLineSeriesGalleryGroup1, RangeAreaSeriesGalleryGroup1, RangeBarSeriesGalleryGroup1})
        CType(Me.GalleryRangeFilterSeriesTypeItem1.Gallery, DevExpress.XtraBars.Ribbon.Gallery.BaseGallery).ImageSize = New System.Drawing.Size(32, 32)
        Me.GalleryRangeFilterSeriesTypeItem1.Id = 177
        Me.GalleryRangeFilterSeriesTypeItem1.Name = "GalleryRangeFilterSeriesTypeItem1"
        Me.RangeFilterEditDateTimePeriodsBarItem1.Id = 178
        Me.RangeFilterEditDateTimePeriodsBarItem1.Name = "RangeFilterEditDateTimePeriodsBarItem1"
        Me.PivotInitialStateBarItem1.Id = 179
        Me.PivotInitialStateBarItem1.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.PivotAutoExpandColumnBarItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.PivotAutoExpandRowBarItem1)})
        Me.PivotInitialStateBarItem1.Name = "PivotInitialStateBarItem1"
        Me.PivotInitialStateBarItem1.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        Me.PivotAutoExpandColumnBarItem1.Id = 180
        Me.PivotAutoExpandColumnBarItem1.Name = "PivotAutoExpandColumnBarItem1"
        Me.PivotAutoExpandRowBarItem1.Id = 181
        Me.PivotAutoExpandRowBarItem1.Name = "PivotAutoExpandRowBarItem1"
        Me.PivotShowTotalsBarItem1.Id = 182
        Me.PivotShowTotalsBarItem1.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.PivotShowColumnTotalsBarItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.PivotShowRowTotalsBarItem1)})
        Me.PivotShowTotalsBarItem1.Name = "PivotShowTotalsBarItem1"
        Me.PivotShowTotalsBarItem1.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        Me.PivotShowColumnTotalsBarItem1.Id = 183
        Me.PivotShowColumnTotalsBarItem1.Name = "PivotShowColumnTotalsBarItem1"
        Me.PivotShowRowTotalsBarItem1.Id = 184
        Me.PivotShowRowTotalsBarItem1.Name = "PivotShowRowTotalsBarItem1"
        Me.PivotShowGrandTotalsBarItem1.Id = 185
        Me.PivotShowGrandTotalsBarItem1.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.PivotShowColumnGrandTotalsBarItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.PivotShowRowGrandTotalsBarItem1)})
        Me.PivotShowGrandTotalsBarItem1.Name = "PivotShowGrandTotalsBarItem1"
        Me.PivotShowGrandTotalsBarItem1.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        Me.PivotShowColumnGrandTotalsBarItem1.Id = 186
        Me.PivotShowColumnGrandTotalsBarItem1.Name = "PivotShowColumnGrandTotalsBarItem1"
        Me.PivotShowRowGrandTotalsBarItem1.Id = 187
        Me.PivotShowRowGrandTotalsBarItem1.Name = "PivotShowRowGrandTotalsBarItem1"
        Me.TreemapSliceAndDiceLayoutAlgorithmBarItem1.Id = 188
        Me.TreemapSliceAndDiceLayoutAlgorithmBarItem1.Name = "TreemapSliceAndDiceLayoutAlgorithmBarItem1"
        Me.TreemapSquarifiedLayoutAlgorithmBarItem1.Id = 189
        Me.TreemapSquarifiedLayoutAlgorithmBarItem1.Name = "TreemapSquarifiedLayoutAlgorithmBarItem1"
        Me.TreemapStripedLayoutAlgorithmBarItem1.Id = 190
        Me.TreemapStripedLayoutAlgorithmBarItem1.Name = "TreemapStripedLayoutAlgorithmBarItem1"
        Me.TreemapLayoutDirectionBarItem1.Id = 191
        Me.TreemapLayoutDirectionBarItem1.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.TreemapBottomLeftToTopRightLayoutDirectionBarItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.TreemapBottomRightToTopLeftLayoutDirectionBarItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.TreemapTopLeftToBottomRightLayoutDirectionBarItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.TreemapTopRightToBottomLeftLayoutDirectionBarItem1)})
        Me.TreemapLayoutDirectionBarItem1.Name = "TreemapLayoutDirectionBarItem1"
        Me.TreemapLayoutDirectionBarItem1.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionInMenu
        Me.TreemapBottomLeftToTopRightLayoutDirectionBarItem1.Id = 192
        Me.TreemapBottomLeftToTopRightLayoutDirectionBarItem1.Name = "TreemapBottomLeftToTopRightLayoutDirectionBarItem1"
        Me.TreemapBottomRightToTopLeftLayoutDirectionBarItem1.Id = 193
        Me.TreemapBottomRightToTopLeftLayoutDirectionBarItem1.Name = "TreemapBottomRightToTopLeftLayoutDirectionBarItem1"
        Me.TreemapTopLeftToBottomRightLayoutDirectionBarItem1.Id = 194
        Me.TreemapTopLeftToBottomRightLayoutDirectionBarItem1.Name = "TreemapTopLeftToBottomRightLayoutDirectionBarItem1"
        Me.TreemapTopRightToBottomLeftLayoutDirectionBarItem1.Id = 195
        Me.TreemapTopRightToBottomLeftLayoutDirectionBarItem1.Name = "TreemapTopRightToBottomLeftLayoutDirectionBarItem1"
        Me.TreemapTileLabelsBarItem1.Id = 196
        Me.TreemapTileLabelsBarItem1.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.TreemapTileLabelsNoneBarItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.TreemapTileLabelsArgumentBarItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.TreemapTileLabelsValueBarItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.TreemapTileLabelsArgumentAndValueBarItem1)})
        Me.TreemapTileLabelsBarItem1.Name = "TreemapTileLabelsBarItem1"
        Me.TreemapTileLabelsBarItem1.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        Me.TreemapTileLabelsNoneBarItem1.Id = 197
        Me.TreemapTileLabelsNoneBarItem1.Name = "TreemapTileLabelsNoneBarItem1"
        Me.TreemapTileLabelsArgumentBarItem1.Id = 198
        Me.TreemapTileLabelsArgumentBarItem1.Name = "TreemapTileLabelsArgumentBarItem1"
        Me.TreemapTileLabelsValueBarItem1.Id = 199
        Me.TreemapTileLabelsValueBarItem1.Name = "TreemapTileLabelsValueBarItem1"
        Me.TreemapTileLabelsArgumentAndValueBarItem1.Id = 200
        Me.TreemapTileLabelsArgumentAndValueBarItem1.Name = "TreemapTileLabelsArgumentAndValueBarItem1"
        Me.TreemapTileTooltipsBarItem1.Id = 201
        Me.TreemapTileTooltipsBarItem1.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.TreemapTileTooltipsNoneBarItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.TreemapTileTooltipsArgumentBarItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.TreemapTileTooltipsValueBarItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.TreemapTileTooltipsArgumentAndValueBarItem1)})
        Me.TreemapTileTooltipsBarItem1.Name = "TreemapTileTooltipsBarItem1"
        Me.TreemapTileTooltipsBarItem1.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        Me.TreemapTileTooltipsNoneBarItem1.Id = 202
        Me.TreemapTileTooltipsNoneBarItem1.Name = "TreemapTileTooltipsNoneBarItem1"
        Me.TreemapTileTooltipsArgumentBarItem1.Id = 203
        Me.TreemapTileTooltipsArgumentBarItem1.Name = "TreemapTileTooltipsArgumentBarItem1"
        Me.TreemapTileTooltipsValueBarItem1.Id = 204
        Me.TreemapTileTooltipsValueBarItem1.Name = "TreemapTileTooltipsValueBarItem1"
        Me.TreemapTileTooltipsArgumentAndValueBarItem1.Id = 205
        Me.TreemapTileTooltipsArgumentAndValueBarItem1.Name = "TreemapTileTooltipsArgumentAndValueBarItem1"
        Me.TreemapGroupLabelsBarItem1.Id = 206
        Me.TreemapGroupLabelsBarItem1.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.TreemapGroupLabelsNoneBarItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.TreemapGroupLabelsArgumentBarItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.TreemapGroupLabelsValueBarItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.TreemapGroupLabelsArgumentAndValueBarItem1)})
        Me.TreemapGroupLabelsBarItem1.Name = "TreemapGroupLabelsBarItem1"
        Me.TreemapGroupLabelsBarItem1.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        Me.TreemapGroupLabelsNoneBarItem1.Id = 207
        Me.TreemapGroupLabelsNoneBarItem1.Name = "TreemapGroupLabelsNoneBarItem1"
        Me.TreemapGroupLabelsArgumentBarItem1.Id = 208
        Me.TreemapGroupLabelsArgumentBarItem1.Name = "TreemapGroupLabelsArgumentBarItem1"
        Me.TreemapGroupLabelsValueBarItem1.Id = 209
        Me.TreemapGroupLabelsValueBarItem1.Name = "TreemapGroupLabelsValueBarItem1"
        Me.TreemapGroupLabelsArgumentAndValueBarItem1.Id = 210
        Me.TreemapGroupLabelsArgumentAndValueBarItem1.Name = "TreemapGroupLabelsArgumentAndValueBarItem1"
        Me.TreemapGroupTooltipsBarItem1.Id = 211
        Me.TreemapGroupTooltipsBarItem1.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.TreemapGroupTooltipsNoneBarItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.TreemapGroupTooltipsArgumentBarItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.TreemapGroupTooltipsValueBarItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.TreemapGroupTooltipsArgumentAndValueBarItem1)})
        Me.TreemapGroupTooltipsBarItem1.Name = "TreemapGroupTooltipsBarItem1"
        Me.TreemapGroupTooltipsBarItem1.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        Me.TreemapGroupTooltipsNoneBarItem1.Id = 212
        Me.TreemapGroupTooltipsNoneBarItem1.Name = "TreemapGroupTooltipsNoneBarItem1"
        Me.TreemapGroupTooltipsArgumentBarItem1.Id = 213
        Me.TreemapGroupTooltipsArgumentBarItem1.Name = "TreemapGroupTooltipsArgumentBarItem1"
        Me.TreemapGroupTooltipsValueBarItem1.Id = 214
        Me.TreemapGroupTooltipsValueBarItem1.Name = "TreemapGroupTooltipsValueBarItem1"
        Me.TreemapGroupTooltipsArgumentAndValueBarItem1.Id = 215
        Me.TreemapGroupTooltipsArgumentAndValueBarItem1.Name = "TreemapGroupTooltipsArgumentAndValueBarItem1"
        Me.ComboBoxStandardTypeBarItem1.Id = 216
        Me.ComboBoxStandardTypeBarItem1.Name = "ComboBoxStandardTypeBarItem1"
        Me.ComboBoxCheckedTypeBarItem1.Id = 217
        Me.ComboBoxCheckedTypeBarItem1.Name = "ComboBoxCheckedTypeBarItem1"
        Me.ListBoxCheckedTypeBarItem1.Id = 218
        Me.ListBoxCheckedTypeBarItem1.Name = "ListBoxCheckedTypeBarItem1"
        Me.ListBoxRadioTypeBarItem1.Id = 219
        Me.ListBoxRadioTypeBarItem1.Name = "ListBoxRadioTypeBarItem1"
        Me.TreeViewAutoExpandBarItem1.Id = 220
        Me.TreeViewAutoExpandBarItem1.Name = "TreeViewAutoExpandBarItem1"
        Me.FilterElementShowAllValueBarItem1.Id = 221
        Me.FilterElementShowAllValueBarItem1.Name = "FilterElementShowAllValueBarItem1"
        Me.MapLoadBarItem1.Id = 222
        Me.MapLoadBarItem1.Name = "MapLoadBarItem1"
        Me.MapImportBarItem1.Id = 223
        Me.MapImportBarItem1.Name = "MapImportBarItem1"
        Me.MapDefaultShapefileBarItem1.Id = 224
        Me.MapDefaultShapefileBarItem1.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.MapWorldCountriesBarItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.MapEuropeBarItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.MapAsiaBarItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.MapNorthAmericaBarItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.MapSouthAmericaBarItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.MapAfricaBarItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.MapUSABarItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.MapCanadaBarItem1)})
        Me.MapDefaultShapefileBarItem1.Name = "MapDefaultShapefileBarItem1"
        Me.MapDefaultShapefileBarItem1.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        Me.MapWorldCountriesBarItem1.Id = 225
        Me.MapWorldCountriesBarItem1.Name = "MapWorldCountriesBarItem1"
        Me.MapEuropeBarItem1.Id = 226
        Me.MapEuropeBarItem1.Name = "MapEuropeBarItem1"
        Me.MapAsiaBarItem1.Id = 227
        Me.MapAsiaBarItem1.Name = "MapAsiaBarItem1"
        Me.MapNorthAmericaBarItem1.Id = 228
        Me.MapNorthAmericaBarItem1.Name = "MapNorthAmericaBarItem1"
        Me.MapSouthAmericaBarItem1.Id = 229
        Me.MapSouthAmericaBarItem1.Name = "MapSouthAmericaBarItem1"
        Me.MapAfricaBarItem1.Id = 230
        Me.MapAfricaBarItem1.Name = "MapAfricaBarItem1"
        Me.MapUSABarItem1.Id = 231
        Me.MapUSABarItem1.Name = "MapUSABarItem1"
        Me.MapCanadaBarItem1.Id = 232
        Me.MapCanadaBarItem1.Name = "MapCanadaBarItem1"
        Me.MapLockNavigationBarItem1.Id = 233
        Me.MapLockNavigationBarItem1.Name = "MapLockNavigationBarItem1"
        Me.MapFullExtentBarItem1.Id = 234
        Me.MapFullExtentBarItem1.Name = "MapFullExtentBarItem1"
        Me.ChoroplethMapShapeLabelsAttributeBarItem1.Id = 235
        Me.ChoroplethMapShapeLabelsAttributeBarItem1.Name = "ChoroplethMapShapeLabelsAttributeBarItem1"
        Me.MapShapeTitleAttributeBarItem1.Id = 236
        Me.MapShapeTitleAttributeBarItem1.Name = "MapShapeTitleAttributeBarItem1"
        Me.MapShowLegendBarItem1.Id = 237
        Me.MapShowLegendBarItem1.Name = "MapShowLegendBarItem1"
        CType(Me.GalleryMapLegendPositionItem1.Gallery, DevExpress.XtraBars.Ribbon.Gallery.BaseGallery).ColumnCount = 3
        MapLegendTopLeftVerticalGalleryItem1.Caption = ""
        MapLegendTopCenterVerticalGalleryItem1.Caption = ""
        MapLegendTopRightVerticalGalleryItem1.Caption = ""
        MapLegendBottomLeftVerticalGalleryItem1.Caption = ""
        MapLegendBottomCenterVerticalGalleryItem1.Caption = ""
        MapLegendBottomRightVerticalGalleryItem1.Caption = ""
        MapVerticalLegendGalleryGroup1.Items.AddRange(New DevExpress.XtraBars.Ribbon.GalleryItem() {MapLegendTopLeftVerticalGalleryItem1, MapLegendTopCenterVerticalGalleryItem1, MapLegendTopRightVerticalGalleryItem1, MapLegendBottomLeftVerticalGalleryItem1, MapLegendBottomCenterVerticalGalleryItem1, MapLegendBottomRightVerticalGalleryItem1})
        MapLegendTopLeftHorizontalGalleryItem1.Caption = ""
        MapLegendTopCenterHorizontalGalleryItem1.Caption = ""
        MapLegendTopRightHorizontalGalleryItem1.Caption = ""
        MapLegendBottomLeftHorizontalGalleryItem1.Caption = ""
        MapLegendBottomCenterHorizontalGalleryItem1.Caption = ""
        MapLegendBottomRightHorizontalGalleryItem1.Caption = ""
        MapHorizontalLegendGalleryGroup1.Items.AddRange(New DevExpress.XtraBars.Ribbon.GalleryItem() {MapLegendTopLeftHorizontalGalleryItem1, MapLegendTopCenterHorizontalGalleryItem1, MapLegendTopRightHorizontalGalleryItem1, MapLegendBottomLeftHorizontalGalleryItem1, MapLegendBottomCenterHorizontalGalleryItem1, MapLegendBottomRightHorizontalGalleryItem1})
        CType(Me.GalleryMapLegendPositionItem1.Gallery, DevExpress.XtraBars.Ribbon.Gallery.BaseGallery).Groups.AddRange(New DevExpress.XtraBars.Ribbon.GalleryItemGroup() {MapVerticalLegendGalleryGroup1, MapHorizontalLegendGalleryGroup1})
        CType(Me.GalleryMapLegendPositionItem1.Gallery, DevExpress.XtraBars.Ribbon.Gallery.BaseGallery).ImageSize = New System.Drawing.Size(32, 32)
        CType(Me.GalleryMapLegendPositionItem1.Gallery, DevExpress.XtraBars.Ribbon.Gallery.BaseGallery).RowCount = 4
        Me.GalleryMapLegendPositionItem1.Id = 238
        Me.GalleryMapLegendPositionItem1.Name = "GalleryMapLegendPositionItem1"
        Me.ChangeWeightedLegendTypeBarItem1.Id = 239
        Me.ChangeWeightedLegendTypeBarItem1.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.WeightedLegendNoneBarItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.WeightedLegendLinearBarItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.WeightedLegendNestedBarItem1)})
        Me.ChangeWeightedLegendTypeBarItem1.Name = "ChangeWeightedLegendTypeBarItem1"
        Me.ChangeWeightedLegendTypeBarItem1.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        Me.WeightedLegendNoneBarItem1.Id = 240
        Me.WeightedLegendNoneBarItem1.Name = "WeightedLegendNoneBarItem1"
        Me.WeightedLegendLinearBarItem1.Id = 241
        Me.WeightedLegendLinearBarItem1.Name = "WeightedLegendLinearBarItem1"
        Me.WeightedLegendNestedBarItem1.Id = 242
        Me.WeightedLegendNestedBarItem1.Name = "WeightedLegendNestedBarItem1"
        CType(Me.GalleryWeightedLegendPositionItem1.Gallery, DevExpress.XtraBars.Ribbon.Gallery.BaseGallery).ColumnCount = 3
        MapWeightedLegendTopLeftGalleryItem1.Caption = ""
        MapWeightedLegendTopCenterGalleryItem1.Caption = ""
        MapWeightedLegendTopRightGalleryItem1.Caption = ""
        MapWeightedLegendBottomLeftGalleryItem1.Caption = ""
        MapWeightedLegendBottomCenterGalleryItem1.Caption = ""
        MapWeightedLegendBottomRightGalleryItem1.Caption = ""
        MapWeightedLegendGalleryGroup1.Items.AddRange(New DevExpress.XtraBars.Ribbon.GalleryItem() {MapWeightedLegendTopLeftGalleryItem1, MapWeightedLegendTopCenterGalleryItem1, MapWeightedLegendTopRightGalleryItem1, MapWeightedLegendBottomLeftGalleryItem1, MapWeightedLegendBottomCenterGalleryItem1, MapWeightedLegendBottomRightGalleryItem1})
        CType(Me.GalleryWeightedLegendPositionItem1.Gallery, DevExpress.XtraBars.Ribbon.Gallery.BaseGallery).Groups.AddRange(New DevExpress.XtraBars.Ribbon.GalleryItemGroup() {MapWeightedLegendGalleryGroup1})
        CType(Me.GalleryWeightedLegendPositionItem1.Gallery, DevExpress.XtraBars.Ribbon.Gallery.BaseGallery).ImageSize = New System.Drawing.Size(32, 32)
        CType(Me.GalleryWeightedLegendPositionItem1.Gallery, DevExpress.XtraBars.Ribbon.Gallery.BaseGallery).RowCount = 2
        Me.GalleryWeightedLegendPositionItem1.Id = 243
        Me.GalleryWeightedLegendPositionItem1.Name = "GalleryWeightedLegendPositionItem1"
        Me.PieMapIsWeightedBarItem1.Id = 244
        Me.PieMapIsWeightedBarItem1.Name = "PieMapIsWeightedBarItem1"
        Me.UseGlobalColorsBarItem1.Id = 245
        Me.UseGlobalColorsBarItem1.Name = "UseGlobalColorsBarItem1"
        Me.UseLocalColorsBarItem1.Id = 246
        Me.UseLocalColorsBarItem1.Name = "UseLocalColorsBarItem1"
        Me.EditActualColorsBarItem1.Id = 247
        Me.EditActualColorsBarItem1.Name = "EditActualColorsBarItem1"
        Me.UndoItem1.Enabled = False
        Me.UndoItem1.Id = 255
        Me.UndoItem1.Name = "UndoItem1"
        Me.RedoItem1.Enabled = False
        Me.RedoItem1.Id = 256
        Me.RedoItem1.Name = "RedoItem1"
        Me.FileOpenItem1.Enabled = False
        Me.FileOpenItem1.Id = 257
        Me.FileOpenItem1.Name = "FileOpenItem1"
        Me.PasteItem1.Enabled = False
        Me.PasteItem1.Id = 258
        Me.PasteItem1.Name = "PasteItem1"
        Me.CutItem1.Enabled = False
        Me.CutItem1.Id = 259
        Me.CutItem1.Name = "CutItem1"
        Me.CopyItem1.Enabled = False
        Me.CopyItem1.Id = 260
        Me.CopyItem1.Name = "CopyItem1"
        Me.PasteSpecialItem1.Enabled = False
        Me.PasteSpecialItem1.Id = 261
        Me.PasteSpecialItem1.Name = "PasteSpecialItem1"
        Me.BarButtonGroup1.Id = 248
        Me.BarButtonGroup1.ItemLinks.Add(Me.ChangeFontNameItem1)
        Me.BarButtonGroup1.ItemLinks.Add(Me.ChangeFontSizeItem1)
        Me.BarButtonGroup1.ItemLinks.Add(Me.FontSizeIncreaseItem1)
        Me.BarButtonGroup1.ItemLinks.Add(Me.FontSizeDecreaseItem1)
        Me.BarButtonGroup1.Name = "BarButtonGroup1"
        Me.BarButtonGroup1.Tag = "{97BBE334-159B-44d9-A168-0411957565E8}"
        Me.ChangeFontNameItem1.Edit = Me.RepositoryItemFontEdit1
        Me.ChangeFontNameItem1.Enabled = False
        Me.ChangeFontNameItem1.Id = 262
        Me.ChangeFontNameItem1.Name = "ChangeFontNameItem1"
        Me.RepositoryItemFontEdit1.AutoHeight = False
        Me.RepositoryItemFontEdit1.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemFontEdit1.Name = "RepositoryItemFontEdit1"
        Me.ChangeFontSizeItem1.Edit = Me.RepositoryItemRichEditFontSizeEdit1
        Me.ChangeFontSizeItem1.Enabled = False
        Me.ChangeFontSizeItem1.Id = 263
        Me.ChangeFontSizeItem1.Name = "ChangeFontSizeItem1"
        Me.RepositoryItemRichEditFontSizeEdit1.AutoHeight = False
        Me.RepositoryItemRichEditFontSizeEdit1.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemRichEditFontSizeEdit1.Control = Nothing
        Me.RepositoryItemRichEditFontSizeEdit1.Name = "RepositoryItemRichEditFontSizeEdit1"
        Me.FontSizeIncreaseItem1.Enabled = False
        Me.FontSizeIncreaseItem1.Id = 264
        Me.FontSizeIncreaseItem1.Name = "FontSizeIncreaseItem1"
        Me.FontSizeDecreaseItem1.Enabled = False
        Me.FontSizeDecreaseItem1.Id = 265
        Me.FontSizeDecreaseItem1.Name = "FontSizeDecreaseItem1"
        Me.BarButtonGroup2.Id = 249
        Me.BarButtonGroup2.ItemLinks.Add(Me.ToggleFontBoldItem1)
        Me.BarButtonGroup2.ItemLinks.Add(Me.ToggleFontItalicItem1)
        Me.BarButtonGroup2.ItemLinks.Add(Me.ToggleFontUnderlineItem1)
        Me.BarButtonGroup2.ItemLinks.Add(Me.ToggleFontDoubleUnderlineItem1)
        Me.BarButtonGroup2.ItemLinks.Add(Me.ToggleFontStrikeoutItem1)
        Me.BarButtonGroup2.ItemLinks.Add(Me.ToggleFontDoubleStrikeoutItem1)
        Me.BarButtonGroup2.ItemLinks.Add(Me.ToggleFontSuperscriptItem1)
        Me.BarButtonGroup2.ItemLinks.Add(Me.ToggleFontSubscriptItem1)
        Me.BarButtonGroup2.Name = "BarButtonGroup2"
        Me.BarButtonGroup2.Tag = "{433DA7F0-03E2-4650-9DB5-66DD92D16E39}"
        Me.ToggleFontBoldItem1.Enabled = False
        Me.ToggleFontBoldItem1.Id = 266
        Me.ToggleFontBoldItem1.Name = "ToggleFontBoldItem1"
        Me.ToggleFontItalicItem1.Enabled = False
        Me.ToggleFontItalicItem1.Id = 267
        Me.ToggleFontItalicItem1.Name = "ToggleFontItalicItem1"
        Me.ToggleFontUnderlineItem1.Enabled = False
        Me.ToggleFontUnderlineItem1.Id = 268
        Me.ToggleFontUnderlineItem1.Name = "ToggleFontUnderlineItem1"
        Me.ToggleFontDoubleUnderlineItem1.Enabled = False
        Me.ToggleFontDoubleUnderlineItem1.Id = 269
        Me.ToggleFontDoubleUnderlineItem1.Name = "ToggleFontDoubleUnderlineItem1"
        Me.ToggleFontStrikeoutItem1.Enabled = False
        Me.ToggleFontStrikeoutItem1.Id = 270
        Me.ToggleFontStrikeoutItem1.Name = "ToggleFontStrikeoutItem1"
        Me.ToggleFontDoubleStrikeoutItem1.Enabled = False
        Me.ToggleFontDoubleStrikeoutItem1.Id = 271
        Me.ToggleFontDoubleStrikeoutItem1.Name = "ToggleFontDoubleStrikeoutItem1"
        Me.ToggleFontSuperscriptItem1.Enabled = False
        Me.ToggleFontSuperscriptItem1.Id = 272
        Me.ToggleFontSuperscriptItem1.Name = "ToggleFontSuperscriptItem1"
        Me.ToggleFontSubscriptItem1.Enabled = False
        Me.ToggleFontSubscriptItem1.Id = 273
        Me.ToggleFontSubscriptItem1.Name = "ToggleFontSubscriptItem1"
        Me.BarButtonGroup3.Id = 250
        Me.BarButtonGroup3.ItemLinks.Add(Me.ChangeFontColorItem1)
        Me.BarButtonGroup3.ItemLinks.Add(Me.ChangeFontHighlightColorItem1)
        Me.BarButtonGroup3.Name = "BarButtonGroup3"
        Me.BarButtonGroup3.Tag = "{DF8C5334-EDE3-47c9-A42C-FE9A9247E180}"
        Me.ChangeFontColorItem1.Enabled = False
        Me.ChangeFontColorItem1.Id = 274
        Me.ChangeFontColorItem1.Name = "ChangeFontColorItem1"
        Me.ChangeFontHighlightColorItem1.Enabled = False
        Me.ChangeFontHighlightColorItem1.Id = 275
        Me.ChangeFontHighlightColorItem1.Name = "ChangeFontHighlightColorItem1"
        Me.ChangeTextCaseItem1.Enabled = False
        Me.ChangeTextCaseItem1.Id = 276
        Me.ChangeTextCaseItem1.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.MakeTextUpperCaseItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.MakeTextLowerCaseItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.CapitalizeEachWordCaseItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.ToggleTextCaseItem1)})
        Me.ChangeTextCaseItem1.Name = "ChangeTextCaseItem1"
        Me.MakeTextUpperCaseItem1.Enabled = False
        Me.MakeTextUpperCaseItem1.Id = 277
        Me.MakeTextUpperCaseItem1.Name = "MakeTextUpperCaseItem1"
        Me.MakeTextLowerCaseItem1.Enabled = False
        Me.MakeTextLowerCaseItem1.Id = 278
        Me.MakeTextLowerCaseItem1.Name = "MakeTextLowerCaseItem1"
        Me.CapitalizeEachWordCaseItem1.Enabled = False
        Me.CapitalizeEachWordCaseItem1.Id = 279
        Me.CapitalizeEachWordCaseItem1.Name = "CapitalizeEachWordCaseItem1"
        Me.ToggleTextCaseItem1.Enabled = False
        Me.ToggleTextCaseItem1.Id = 280
        Me.ToggleTextCaseItem1.Name = "ToggleTextCaseItem1"
        Me.ClearFormattingItem1.Enabled = False
        Me.ClearFormattingItem1.Id = 281
        Me.ClearFormattingItem1.Name = "ClearFormattingItem1"
        Me.BarButtonGroup4.Id = 251
        Me.BarButtonGroup4.ItemLinks.Add(Me.ToggleBulletedListItem1)
        Me.BarButtonGroup4.ItemLinks.Add(Me.ToggleNumberingListItem1)
        Me.BarButtonGroup4.ItemLinks.Add(Me.ToggleMultiLevelListItem1)
        Me.BarButtonGroup4.Name = "BarButtonGroup4"
        Me.BarButtonGroup4.Tag = "{0B3A7A43-3079-4ce0-83A8-3789F5F6DC9F}"
        Me.ToggleBulletedListItem1.Enabled = False
        Me.ToggleBulletedListItem1.Id = 282
        Me.ToggleBulletedListItem1.Name = "ToggleBulletedListItem1"
        Me.ToggleNumberingListItem1.Enabled = False
        Me.ToggleNumberingListItem1.Id = 283
        Me.ToggleNumberingListItem1.Name = "ToggleNumberingListItem1"
        Me.ToggleMultiLevelListItem1.Enabled = False
        Me.ToggleMultiLevelListItem1.Id = 284
        Me.ToggleMultiLevelListItem1.Name = "ToggleMultiLevelListItem1"
        Me.BarButtonGroup5.Id = 252
        Me.BarButtonGroup5.ItemLinks.Add(Me.DecreaseIndentItem1)
        Me.BarButtonGroup5.ItemLinks.Add(Me.IncreaseIndentItem1)
        Me.BarButtonGroup5.ItemLinks.Add(Me.ToggleShowWhitespaceItem1)
        Me.BarButtonGroup5.Name = "BarButtonGroup5"
        Me.BarButtonGroup5.Tag = "{4747D5AB-2BEB-4ea6-9A1D-8E4FB36F1B40}"
        Me.DecreaseIndentItem1.Enabled = False
        Me.DecreaseIndentItem1.Id = 285
        Me.DecreaseIndentItem1.Name = "DecreaseIndentItem1"
        Me.IncreaseIndentItem1.Enabled = False
        Me.IncreaseIndentItem1.Id = 286
        Me.IncreaseIndentItem1.Name = "IncreaseIndentItem1"
        Me.ToggleShowWhitespaceItem1.Enabled = False
        Me.ToggleShowWhitespaceItem1.Id = 291
        Me.ToggleShowWhitespaceItem1.Name = "ToggleShowWhitespaceItem1"
        Me.BarButtonGroup6.Id = 253
        Me.BarButtonGroup6.ItemLinks.Add(Me.ToggleParagraphAlignmentLeftItem1)
        Me.BarButtonGroup6.ItemLinks.Add(Me.ToggleParagraphAlignmentCenterItem1)
        Me.BarButtonGroup6.ItemLinks.Add(Me.ToggleParagraphAlignmentRightItem1)
        Me.BarButtonGroup6.ItemLinks.Add(Me.ToggleParagraphAlignmentJustifyItem1)
        Me.BarButtonGroup6.Name = "BarButtonGroup6"
        Me.BarButtonGroup6.Tag = "{8E89E775-996E-49a0-AADA-DE338E34732E}"
        Me.ToggleParagraphAlignmentLeftItem1.Enabled = False
        Me.ToggleParagraphAlignmentLeftItem1.Id = 287
        Me.ToggleParagraphAlignmentLeftItem1.Name = "ToggleParagraphAlignmentLeftItem1"
        Me.ToggleParagraphAlignmentCenterItem1.Enabled = False
        Me.ToggleParagraphAlignmentCenterItem1.Id = 288
        Me.ToggleParagraphAlignmentCenterItem1.Name = "ToggleParagraphAlignmentCenterItem1"
    End Sub
End Class
