Partial Class frm_D_Designer
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart7()
        Dim ReduceOperation155 As DevExpress.XtraBars.Ribbon.ReduceOperation = New DevExpress.XtraBars.Ribbon.ReduceOperation()
        Me.CommonItemDesignRibbonPageGroup14.ItemLinks.Add(Me.ShowItemCaptionBarItem1)
        Me.CommonItemDesignRibbonPageGroup14.ItemLinks.Add(Me.EditItemNamesBarItem1)
        Me.CommonItemDesignRibbonPageGroup14.Name = "CommonItemDesignRibbonPageGroup14"
        Me.MapShapefileRibbonPageGroup3.ItemLinks.Add(Me.MapLoadBarItem1)
        Me.MapShapefileRibbonPageGroup3.ItemLinks.Add(Me.MapImportBarItem1)
        Me.MapShapefileRibbonPageGroup3.ItemLinks.Add(Me.MapDefaultShapefileBarItem1)
        Me.MapShapefileRibbonPageGroup3.Name = "MapShapefileRibbonPageGroup3"
        Me.MapNavigationPageGroup3.ItemLinks.Add(Me.MapLockNavigationBarItem1)
        Me.MapNavigationPageGroup3.ItemLinks.Add(Me.MapFullExtentBarItem1)
        Me.MapNavigationPageGroup3.Name = "MapNavigationPageGroup3"
        Me.MapShapeLabelsAttributePageGroup3.ItemLinks.Add(Me.MapShapeTitleAttributeBarItem1)
        Me.MapShapeLabelsAttributePageGroup3.Name = "MapShapeLabelsAttributePageGroup3"
        Me.MapLegendPositionPageGroup2.ItemLinks.Add(Me.MapShowLegendBarItem1)
        Me.MapLegendPositionPageGroup2.ItemLinks.Add(Me.GalleryMapLegendPositionItem1)
        Me.MapLegendPositionPageGroup2.Name = "MapLegendPositionPageGroup2"
        Me.WeightedLegendPageGroup1.ItemLinks.Add(Me.ChangeWeightedLegendTypeBarItem1)
        Me.WeightedLegendPageGroup1.ItemLinks.Add(Me.GalleryWeightedLegendPositionItem1)
        Me.WeightedLegendPageGroup1.Name = "WeightedLegendPageGroup1"
        Me.PieMapToolsRibbonPageCategory1.Control = Me.Z_Dashboard
        Me.PieMapToolsRibbonPageCategory1.Name = "PieMapToolsRibbonPageCategory1"
        Me.PieMapToolsRibbonPageCategory1.Pages.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPage() {Me.DataRibbonPage12, Me.DashboardItemDesignRibbonPage15})
        Me.PieMapToolsRibbonPageCategory1.Visible = False
        Me.DataRibbonPage12.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.FilteringRibbonPageGroup12, Me.MasterFilterRibbonPageGroup10, Me.InteractivitySettingsRibbonPageGroup12, Me.GeoPointMapClusterizationRibbonPageGroup3})
        Me.DataRibbonPage12.Name = "DataRibbonPage12"
        Me.DataRibbonPage12.Visible = False
        Me.FilteringRibbonPageGroup12.ItemLinks.Add(Me.EditFilterBarItem1)
        Me.FilteringRibbonPageGroup12.ItemLinks.Add(Me.ClearFilterBarItem1)
        Me.FilteringRibbonPageGroup12.Name = "FilteringRibbonPageGroup12"
        Me.MasterFilterRibbonPageGroup10.ItemLinks.Add(Me.MasterFilterBarItem1)
        Me.MasterFilterRibbonPageGroup10.ItemLinks.Add(Me.MultipleValuesMasterFilterBarItem1)
        Me.MasterFilterRibbonPageGroup10.Name = "MasterFilterRibbonPageGroup10"
        Me.InteractivitySettingsRibbonPageGroup12.ItemLinks.Add(Me.CrossDataSourceFilteringBarItem1)
        Me.InteractivitySettingsRibbonPageGroup12.ItemLinks.Add(Me.IgnoreMasterFiltersBarItem1)
        Me.InteractivitySettingsRibbonPageGroup12.Name = "InteractivitySettingsRibbonPageGroup12"
        Me.GeoPointMapClusterizationRibbonPageGroup3.ItemLinks.Add(Me.GeoPointMapClusterizationBarItem1)
        Me.GeoPointMapClusterizationRibbonPageGroup3.Name = "GeoPointMapClusterizationRibbonPageGroup3"
        Me.DashboardItemDesignRibbonPage15.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.CommonItemDesignRibbonPageGroup15, Me.MapShapefileRibbonPageGroup4, Me.MapNavigationPageGroup4, Me.MapShapeLabelsAttributePageGroup4, Me.MapLegendPositionPageGroup3, Me.WeightedLegendPageGroup2, Me.PieMapOptionsPageGroup1, Me.ColoringOptionsRibbonPageGroup5})
        Me.DashboardItemDesignRibbonPage15.Name = "DashboardItemDesignRibbonPage15"
        Me.DashboardItemDesignRibbonPage15.Visible = False
        Me.CommonItemDesignRibbonPageGroup15.ItemLinks.Add(Me.ShowItemCaptionBarItem1)
        Me.CommonItemDesignRibbonPageGroup15.ItemLinks.Add(Me.EditItemNamesBarItem1)
        Me.CommonItemDesignRibbonPageGroup15.Name = "CommonItemDesignRibbonPageGroup15"
        Me.MapShapefileRibbonPageGroup4.ItemLinks.Add(Me.MapLoadBarItem1)
        Me.MapShapefileRibbonPageGroup4.ItemLinks.Add(Me.MapImportBarItem1)
        Me.MapShapefileRibbonPageGroup4.ItemLinks.Add(Me.MapDefaultShapefileBarItem1)
        Me.MapShapefileRibbonPageGroup4.Name = "MapShapefileRibbonPageGroup4"
        Me.MapNavigationPageGroup4.ItemLinks.Add(Me.MapLockNavigationBarItem1)
        Me.MapNavigationPageGroup4.ItemLinks.Add(Me.MapFullExtentBarItem1)
        Me.MapNavigationPageGroup4.Name = "MapNavigationPageGroup4"
        Me.MapShapeLabelsAttributePageGroup4.ItemLinks.Add(Me.MapShapeTitleAttributeBarItem1)
        Me.MapShapeLabelsAttributePageGroup4.Name = "MapShapeLabelsAttributePageGroup4"
        Me.MapLegendPositionPageGroup3.ItemLinks.Add(Me.MapShowLegendBarItem1)
        Me.MapLegendPositionPageGroup3.ItemLinks.Add(Me.GalleryMapLegendPositionItem1)
        Me.MapLegendPositionPageGroup3.Name = "MapLegendPositionPageGroup3"
        Me.WeightedLegendPageGroup2.ItemLinks.Add(Me.ChangeWeightedLegendTypeBarItem1)
        Me.WeightedLegendPageGroup2.ItemLinks.Add(Me.GalleryWeightedLegendPositionItem1)
        Me.WeightedLegendPageGroup2.Name = "WeightedLegendPageGroup2"
        Me.PieMapOptionsPageGroup1.ItemLinks.Add(Me.PieMapIsWeightedBarItem1)
        Me.PieMapOptionsPageGroup1.Name = "PieMapOptionsPageGroup1"
        Me.ColoringOptionsRibbonPageGroup5.ItemLinks.Add(Me.UseGlobalColorsBarItem1)
        Me.ColoringOptionsRibbonPageGroup5.ItemLinks.Add(Me.UseLocalColorsBarItem1)
        Me.ColoringOptionsRibbonPageGroup5.ItemLinks.Add(Me.EditActualColorsBarItem1)
        Me.ColoringOptionsRibbonPageGroup5.Name = "ColoringOptionsRibbonPageGroup5"
        Me.FilterElementToolsRibbonPageCategory1.Control = Me.Z_Dashboard
        Me.FilterElementToolsRibbonPageCategory1.Name = "FilterElementToolsRibbonPageCategory1"
        Me.FilterElementToolsRibbonPageCategory1.Pages.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPage() {Me.DataRibbonPage13, Me.DashboardItemDesignRibbonPage18})
        Me.FilterElementToolsRibbonPageCategory1.Visible = False
        Me.DataRibbonPage13.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.FilteringRibbonPageGroup13, Me.InteractivitySettingsRibbonPageGroup13})
        Me.DataRibbonPage13.Name = "DataRibbonPage13"
        Me.DataRibbonPage13.Visible = False
        Me.FilteringRibbonPageGroup13.ItemLinks.Add(Me.EditFilterBarItem1)
        Me.FilteringRibbonPageGroup13.ItemLinks.Add(Me.ClearFilterBarItem1)
        Me.FilteringRibbonPageGroup13.Name = "FilteringRibbonPageGroup13"
        Me.InteractivitySettingsRibbonPageGroup13.ItemLinks.Add(Me.CrossDataSourceFilteringBarItem1)
        Me.InteractivitySettingsRibbonPageGroup13.ItemLinks.Add(Me.IgnoreMasterFiltersBarItem1)
        Me.InteractivitySettingsRibbonPageGroup13.Name = "InteractivitySettingsRibbonPageGroup13"
        Me.DashboardItemDesignRibbonPage18.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.CommonItemDesignRibbonPageGroup18, Me.FilterElementTypeRibbonPageGroup1, Me.TreeViewLayoutRibbonPageGroup1, Me.FilterElementItemOptionsRibbonPageGroup1})
        Me.DashboardItemDesignRibbonPage18.Name = "DashboardItemDesignRibbonPage18"
        Me.DashboardItemDesignRibbonPage18.Visible = False
        Me.CommonItemDesignRibbonPageGroup18.ItemLinks.Add(Me.ShowItemCaptionBarItem1)
        Me.CommonItemDesignRibbonPageGroup18.ItemLinks.Add(Me.EditItemNamesBarItem1)
        Me.CommonItemDesignRibbonPageGroup18.Name = "CommonItemDesignRibbonPageGroup18"
        Me.FilterElementTypeRibbonPageGroup1.ItemLinks.Add(Me.ComboBoxStandardTypeBarItem1)
        Me.FilterElementTypeRibbonPageGroup1.ItemLinks.Add(Me.ComboBoxCheckedTypeBarItem1)
        Me.FilterElementTypeRibbonPageGroup1.ItemLinks.Add(Me.ListBoxCheckedTypeBarItem1)
        Me.FilterElementTypeRibbonPageGroup1.ItemLinks.Add(Me.ListBoxRadioTypeBarItem1)
        Me.FilterElementTypeRibbonPageGroup1.Name = "FilterElementTypeRibbonPageGroup1"
        Me.FilterElementTypeRibbonPageGroup1.Visible = False
        Me.TreeViewLayoutRibbonPageGroup1.ItemLinks.Add(Me.TreeViewAutoExpandBarItem1)
        Me.TreeViewLayoutRibbonPageGroup1.Name = "TreeViewLayoutRibbonPageGroup1"
        Me.TreeViewLayoutRibbonPageGroup1.Visible = False
        Me.FilterElementItemOptionsRibbonPageGroup1.ItemLinks.Add(Me.FilterElementShowAllValueBarItem1)
        Me.FilterElementItemOptionsRibbonPageGroup1.Name = "FilterElementItemOptionsRibbonPageGroup1"
        Me.FilterElementItemOptionsRibbonPageGroup1.Visible = False
        Me.BoundImageToolsRibbonPageCategory1.Control = Me.Z_Dashboard
        Me.BoundImageToolsRibbonPageCategory1.Name = "BoundImageToolsRibbonPageCategory1"
        Me.BoundImageToolsRibbonPageCategory1.Pages.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPage() {Me.DataRibbonPage14, Me.DashboardItemDesignRibbonPage8})
        Me.BoundImageToolsRibbonPageCategory1.Visible = False
        Me.DataRibbonPage14.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.FilteringRibbonPageGroup14, Me.InteractivitySettingsRibbonPageGroup14})
        Me.DataRibbonPage14.Name = "DataRibbonPage14"
        Me.DataRibbonPage14.Visible = False
        Me.FilteringRibbonPageGroup14.ItemLinks.Add(Me.EditFilterBarItem1)
        Me.FilteringRibbonPageGroup14.ItemLinks.Add(Me.ClearFilterBarItem1)
        Me.FilteringRibbonPageGroup14.Name = "FilteringRibbonPageGroup14"
        Me.InteractivitySettingsRibbonPageGroup14.ItemLinks.Add(Me.IgnoreMasterFiltersBarItem1)
        Me.InteractivitySettingsRibbonPageGroup14.Name = "InteractivitySettingsRibbonPageGroup14"
        Me.DashboardItemDesignRibbonPage8.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.CommonItemDesignRibbonPageGroup8, Me.ImageSizeModeRibbonPageGroup2, Me.ImageAlignmentRibbonPageGroup2})
        Me.DashboardItemDesignRibbonPage8.Name = "DashboardItemDesignRibbonPage8"
        Me.DashboardItemDesignRibbonPage8.Visible = False
        Me.CommonItemDesignRibbonPageGroup8.ItemLinks.Add(Me.ShowItemCaptionBarItem1)
        Me.CommonItemDesignRibbonPageGroup8.ItemLinks.Add(Me.EditItemNamesBarItem1)
        Me.CommonItemDesignRibbonPageGroup8.Name = "CommonItemDesignRibbonPageGroup8"
        Me.ImageSizeModeRibbonPageGroup2.ItemLinks.Add(Me.ImageSizeModeClipBarItem1)
        Me.ImageSizeModeRibbonPageGroup2.ItemLinks.Add(Me.ImageSizeModeStretchBarItem1)
        Me.ImageSizeModeRibbonPageGroup2.ItemLinks.Add(Me.ImageSizeModeSqueezeBarItem1)
        Me.ImageSizeModeRibbonPageGroup2.ItemLinks.Add(Me.ImageSizeModeZoomBarItem1)
        Me.ImageSizeModeRibbonPageGroup2.Name = "ImageSizeModeRibbonPageGroup2"
        Me.ImageAlignmentRibbonPageGroup2.ItemLinks.Add(Me.ImageAlignmentTopLeftBarItem1)
        Me.ImageAlignmentRibbonPageGroup2.ItemLinks.Add(Me.ImageAlignmentCenterLeftBarItem1)
        Me.ImageAlignmentRibbonPageGroup2.ItemLinks.Add(Me.ImageAlignmentBottomLeftBarItem1)
        Me.ImageAlignmentRibbonPageGroup2.ItemLinks.Add(Me.ImageAlignmentTopCenterBarItem1)
        Me.ImageAlignmentRibbonPageGroup2.ItemLinks.Add(Me.ImageAlignmentCenterCenterBarItem1)
        Me.ImageAlignmentRibbonPageGroup2.ItemLinks.Add(Me.ImageAlignmentBottomCenterBarItem1)
        Me.ImageAlignmentRibbonPageGroup2.ItemLinks.Add(Me.ImageAlignmentTopRightBarItem1)
        Me.ImageAlignmentRibbonPageGroup2.ItemLinks.Add(Me.ImageAlignmentCenterRightBarItem1)
        Me.ImageAlignmentRibbonPageGroup2.ItemLinks.Add(Me.ImageAlignmentBottomRightBarItem1)
        Me.ImageAlignmentRibbonPageGroup2.Name = "ImageAlignmentRibbonPageGroup2"
        Me.TextBoxToolsRibbonPageCategory1.Control = Me.Z_Dashboard
        Me.TextBoxToolsRibbonPageCategory1.Name = "TextBoxToolsRibbonPageCategory1"
        Me.TextBoxToolsRibbonPageCategory1.Pages.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPage() {Me.DataRibbonPage15, Me.DashboardItemDesignRibbonPage9})
        Me.TextBoxToolsRibbonPageCategory1.Visible = False
        Me.DataRibbonPage15.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.FilteringRibbonPageGroup15, Me.InteractivitySettingsRibbonPageGroup15})
        Me.DataRibbonPage15.Name = "DataRibbonPage15"
        Me.DataRibbonPage15.Visible = False
        Me.FilteringRibbonPageGroup15.ItemLinks.Add(Me.EditFilterBarItem1)
        Me.FilteringRibbonPageGroup15.ItemLinks.Add(Me.ClearFilterBarItem1)
        Me.FilteringRibbonPageGroup15.Name = "FilteringRibbonPageGroup15"
        Me.InteractivitySettingsRibbonPageGroup15.ItemLinks.Add(Me.IgnoreMasterFiltersBarItem1)
        Me.InteractivitySettingsRibbonPageGroup15.Name = "InteractivitySettingsRibbonPageGroup15"
        Me.DashboardItemDesignRibbonPage9.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.CommonItemDesignRibbonPageGroup9, Me.TextBoxEditingRibbonPageGroup1})
        Me.DashboardItemDesignRibbonPage9.Name = "DashboardItemDesignRibbonPage9"
        Me.DashboardItemDesignRibbonPage9.Visible = False
        Me.CommonItemDesignRibbonPageGroup9.ItemLinks.Add(Me.ShowItemCaptionBarItem1)
        Me.CommonItemDesignRibbonPageGroup9.ItemLinks.Add(Me.EditItemNamesBarItem1)
        Me.CommonItemDesignRibbonPageGroup9.Name = "CommonItemDesignRibbonPageGroup9"
        Me.TextBoxEditingRibbonPageGroup1.ItemLinks.Add(Me.TextBoxEditTextBarItem1)
        Me.TextBoxEditingRibbonPageGroup1.ItemLinks.Add(Me.TextBoxInsertFieldBarItem1)
        Me.TextBoxEditingRibbonPageGroup1.Name = "TextBoxEditingRibbonPageGroup1"
        Me.TreemapToolsRibbonPageCategory1.Control = Me.Z_Dashboard
        Me.TreemapToolsRibbonPageCategory1.Name = "TreemapToolsRibbonPageCategory1"
        Me.TreemapToolsRibbonPageCategory1.Pages.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPage() {Me.DataRibbonPage16, Me.DashboardItemDesignRibbonPage16})
        Me.TreemapToolsRibbonPageCategory1.Visible = False
        Me.DataRibbonPage16.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.FilteringRibbonPageGroup16, Me.MasterFilterRibbonPageGroup11, Me.InteractivitySettingsRibbonPageGroup16})
        Me.DataRibbonPage16.Name = "DataRibbonPage16"
        Me.DataRibbonPage16.Visible = False
        Me.FilteringRibbonPageGroup16.ItemLinks.Add(Me.EditFilterBarItem1)
        Me.FilteringRibbonPageGroup16.ItemLinks.Add(Me.ClearFilterBarItem1)
        Me.FilteringRibbonPageGroup16.Name = "FilteringRibbonPageGroup16"
        Me.MasterFilterRibbonPageGroup11.ItemLinks.Add(Me.MasterFilterBarItem1)
        Me.MasterFilterRibbonPageGroup11.ItemLinks.Add(Me.MultipleValuesMasterFilterBarItem1)
        Me.MasterFilterRibbonPageGroup11.Name = "MasterFilterRibbonPageGroup11"
        Me.InteractivitySettingsRibbonPageGroup16.ItemLinks.Add(Me.CrossDataSourceFilteringBarItem1)
        Me.InteractivitySettingsRibbonPageGroup16.ItemLinks.Add(Me.IgnoreMasterFiltersBarItem1)
        Me.InteractivitySettingsRibbonPageGroup16.Name = "InteractivitySettingsRibbonPageGroup16"
        Me.DashboardItemDesignRibbonPage16.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.CommonItemDesignRibbonPageGroup16, Me.TreemapLayoutRibbonPageGroup1, Me.TreemapTileLabelsRibbonPageGroup1, Me.TreemapGroupLabelsRibbonPageGroup1, Me.ColoringOptionsRibbonPageGroup6})
        Me.DashboardItemDesignRibbonPage16.Name = "DashboardItemDesignRibbonPage16"
        Me.DashboardItemDesignRibbonPage16.Visible = False
        Me.CommonItemDesignRibbonPageGroup16.ItemLinks.Add(Me.ShowItemCaptionBarItem1)
        Me.CommonItemDesignRibbonPageGroup16.ItemLinks.Add(Me.EditItemNamesBarItem1)
        Me.CommonItemDesignRibbonPageGroup16.Name = "CommonItemDesignRibbonPageGroup16"
        Me.TreemapLayoutRibbonPageGroup1.ItemLinks.Add(Me.TreemapSliceAndDiceLayoutAlgorithmBarItem1)
        Me.TreemapLayoutRibbonPageGroup1.ItemLinks.Add(Me.TreemapSquarifiedLayoutAlgorithmBarItem1)
        Me.TreemapLayoutRibbonPageGroup1.ItemLinks.Add(Me.TreemapStripedLayoutAlgorithmBarItem1)
        Me.TreemapLayoutRibbonPageGroup1.ItemLinks.Add(Me.TreemapLayoutDirectionBarItem1)
        Me.TreemapLayoutRibbonPageGroup1.Name = "TreemapLayoutRibbonPageGroup1"
        Me.TreemapTileLabelsRibbonPageGroup1.ItemLinks.Add(Me.TreemapTileLabelsBarItem1)
        Me.TreemapTileLabelsRibbonPageGroup1.ItemLinks.Add(Me.TreemapTileTooltipsBarItem1)
        Me.TreemapTileLabelsRibbonPageGroup1.Name = "TreemapTileLabelsRibbonPageGroup1"
        Me.TreemapGroupLabelsRibbonPageGroup1.ItemLinks.Add(Me.TreemapGroupLabelsBarItem1)
        Me.TreemapGroupLabelsRibbonPageGroup1.ItemLinks.Add(Me.TreemapGroupTooltipsBarItem1)
        Me.TreemapGroupLabelsRibbonPageGroup1.Name = "TreemapGroupLabelsRibbonPageGroup1"
        Me.ColoringOptionsRibbonPageGroup6.ItemLinks.Add(Me.UseGlobalColorsBarItem1)
        Me.ColoringOptionsRibbonPageGroup6.ItemLinks.Add(Me.UseLocalColorsBarItem1)
        Me.ColoringOptionsRibbonPageGroup6.ItemLinks.Add(Me.EditActualColorsBarItem1)
        Me.ColoringOptionsRibbonPageGroup6.Name = "ColoringOptionsRibbonPageGroup6"
        Me.GroupToolsRibbonPageCategory1.Control = Me.Z_Dashboard
        Me.GroupToolsRibbonPageCategory1.Name = "GroupToolsRibbonPageCategory1"
        Me.GroupToolsRibbonPageCategory1.Pages.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPage() {Me.DataRibbonPage17, Me.DashboardItemDesignRibbonPage17})
        Me.GroupToolsRibbonPageCategory1.Visible = False
        Me.DataRibbonPage17.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.MasterFilterRibbonPageGroup12})
        Me.DataRibbonPage17.Name = "DataRibbonPage17"
        Me.DataRibbonPage17.Visible = False
        Me.MasterFilterRibbonPageGroup12.ItemLinks.Add(Me.GroupMasterFilterBarItem1)
        Me.MasterFilterRibbonPageGroup12.ItemLinks.Add(Me.GroupIgnoreMasterFilterBarItem1)
        Me.MasterFilterRibbonPageGroup12.Name = "MasterFilterRibbonPageGroup12"
        Me.DashboardItemDesignRibbonPage17.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.CommonItemDesignRibbonPageGroup17})
        Me.DashboardItemDesignRibbonPage17.Name = "DashboardItemDesignRibbonPage17"
        Me.DashboardItemDesignRibbonPage17.Visible = False
        Me.CommonItemDesignRibbonPageGroup17.ItemLinks.Add(Me.ShowItemCaptionBarItem1)
        Me.CommonItemDesignRibbonPageGroup17.ItemLinks.Add(Me.EditItemNamesBarItem1)
        Me.CommonItemDesignRibbonPageGroup17.Name = "CommonItemDesignRibbonPageGroup17"
        Me.ImageToolsRibbonPageCategory1.Control = Me.Z_Dashboard
        Me.ImageToolsRibbonPageCategory1.Name = "ImageToolsRibbonPageCategory1"
        Me.ImageToolsRibbonPageCategory1.Pages.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPage() {Me.DashboardItemDesignRibbonPage7})
        Me.ImageToolsRibbonPageCategory1.Visible = False
        Me.DashboardItemDesignRibbonPage7.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.CommonItemDesignRibbonPageGroup7, Me.ImageOpenRibbonPageGroup1, Me.ImageSizeModeRibbonPageGroup1, Me.ImageAlignmentRibbonPageGroup1})
        Me.DashboardItemDesignRibbonPage7.Name = "DashboardItemDesignRibbonPage7"
        Me.DashboardItemDesignRibbonPage7.Visible = False
        Me.CommonItemDesignRibbonPageGroup7.ItemLinks.Add(Me.ShowItemCaptionBarItem1)
        Me.CommonItemDesignRibbonPageGroup7.ItemLinks.Add(Me.EditItemNamesBarItem1)
        Me.CommonItemDesignRibbonPageGroup7.Name = "CommonItemDesignRibbonPageGroup7"
        Me.ImageOpenRibbonPageGroup1.ItemLinks.Add(Me.ImageLoadBarItem1)
        Me.ImageOpenRibbonPageGroup1.ItemLinks.Add(Me.ImageImportBarItem1)
        Me.ImageOpenRibbonPageGroup1.Name = "ImageOpenRibbonPageGroup1"
        Me.ImageSizeModeRibbonPageGroup1.ItemLinks.Add(Me.ImageSizeModeClipBarItem1)
        Me.ImageSizeModeRibbonPageGroup1.ItemLinks.Add(Me.ImageSizeModeStretchBarItem1)
        Me.ImageSizeModeRibbonPageGroup1.ItemLinks.Add(Me.ImageSizeModeSqueezeBarItem1)
        Me.ImageSizeModeRibbonPageGroup1.ItemLinks.Add(Me.ImageSizeModeZoomBarItem1)
        Me.ImageSizeModeRibbonPageGroup1.Name = "ImageSizeModeRibbonPageGroup1"
        Me.ImageAlignmentRibbonPageGroup1.ItemLinks.Add(Me.ImageAlignmentTopLeftBarItem1)
        Me.ImageAlignmentRibbonPageGroup1.ItemLinks.Add(Me.ImageAlignmentCenterLeftBarItem1)
        Me.ImageAlignmentRibbonPageGroup1.ItemLinks.Add(Me.ImageAlignmentBottomLeftBarItem1)
        Me.ImageAlignmentRibbonPageGroup1.ItemLinks.Add(Me.ImageAlignmentTopCenterBarItem1)
        Me.ImageAlignmentRibbonPageGroup1.ItemLinks.Add(Me.ImageAlignmentCenterCenterBarItem1)
        Me.ImageAlignmentRibbonPageGroup1.ItemLinks.Add(Me.ImageAlignmentBottomCenterBarItem1)
        Me.ImageAlignmentRibbonPageGroup1.ItemLinks.Add(Me.ImageAlignmentTopRightBarItem1)
        Me.ImageAlignmentRibbonPageGroup1.ItemLinks.Add(Me.ImageAlignmentCenterRightBarItem1)
        Me.ImageAlignmentRibbonPageGroup1.ItemLinks.Add(Me.ImageAlignmentBottomRightBarItem1)
        Me.ImageAlignmentRibbonPageGroup1.Name = "ImageAlignmentRibbonPageGroup1"
        Me.TextBoxEditorRibbonPageCategory1.Control = Nothing
        Me.TextBoxEditorRibbonPageCategory1.Name = "TextBoxEditorRibbonPageCategory1"
        Me.TextBoxEditorRibbonPageCategory1.Pages.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPage() {Me.FileRibbonPage1, Me.HomeRibbonPage2, Me.InsertRibbonPage1, Me.PageLayoutRibbonPage1, Me.TableDesignRibbonPage1, Me.TableLayoutRibbonPage1, Me.FloatingPictureToolsFormatPage1})
        Me.FileRibbonPage1.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.CommonRibbonPageGroup1})
        Me.FileRibbonPage1.Name = "FileRibbonPage1"
        Me.FileRibbonPage1.Visible = False
        Me.CommonRibbonPageGroup1.ItemLinks.Add(Me.UndoItem1)
        Me.CommonRibbonPageGroup1.ItemLinks.Add(Me.RedoItem1)
        Me.CommonRibbonPageGroup1.ItemLinks.Add(Me.FileOpenItem1)
        Me.CommonRibbonPageGroup1.Name = "CommonRibbonPageGroup1"
        Me.HomeRibbonPage2.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.ClipboardRibbonPageGroup1, Me.FontRibbonPageGroup1, Me.ParagraphRibbonPageGroup1, Me.StylesRibbonPageGroup1, Me.EditingRibbonPageGroup1})
        Me.HomeRibbonPage2.Name = "HomeRibbonPage2"
        ReduceOperation155.Behavior = DevExpress.XtraBars.Ribbon.ReduceOperationBehavior.Single
        ReduceOperation155.Group = Me.StylesRibbonPageGroup1
        ReduceOperation155.ItemLinkIndex = 0
        ReduceOperation155.ItemLinksCount = 0
        ReduceOperation155.Operation = DevExpress.XtraBars.Ribbon.ReduceOperationType.Gallery
        Me.HomeRibbonPage2.ReduceOperations.Add(ReduceOperation155)
        Me.HomeRibbonPage2.Visible = False
        Me.ClipboardRibbonPageGroup1.ItemLinks.Add(Me.PasteItem1)
        Me.ClipboardRibbonPageGroup1.ItemLinks.Add(Me.CutItem1)
        Me.ClipboardRibbonPageGroup1.ItemLinks.Add(Me.CopyItem1)
        Me.ClipboardRibbonPageGroup1.ItemLinks.Add(Me.PasteSpecialItem1)
        Me.ClipboardRibbonPageGroup1.Name = "ClipboardRibbonPageGroup1"
        Me.FontRibbonPageGroup1.ItemLinks.Add(Me.BarButtonGroup1)
        Me.FontRibbonPageGroup1.ItemLinks.Add(Me.BarButtonGroup2)
        Me.FontRibbonPageGroup1.ItemLinks.Add(Me.BarButtonGroup3)
        Me.FontRibbonPageGroup1.ItemLinks.Add(Me.ChangeTextCaseItem1)
        Me.FontRibbonPageGroup1.ItemLinks.Add(Me.ClearFormattingItem1)
        Me.FontRibbonPageGroup1.Name = "FontRibbonPageGroup1"
        Me.ParagraphRibbonPageGroup1.ItemLinks.Add(Me.BarButtonGroup4)
        Me.ParagraphRibbonPageGroup1.ItemLinks.Add(Me.BarButtonGroup5)
        Me.ParagraphRibbonPageGroup1.ItemLinks.Add(Me.BarButtonGroup6)
        Me.ParagraphRibbonPageGroup1.ItemLinks.Add(Me.BarButtonGroup7)
        Me.ParagraphRibbonPageGroup1.Name = "ParagraphRibbonPageGroup1"
        Me.EditingRibbonPageGroup1.ItemLinks.Add(Me.FindItem1)
        Me.EditingRibbonPageGroup1.ItemLinks.Add(Me.ReplaceItem1)
        Me.EditingRibbonPageGroup1.Name = "EditingRibbonPageGroup1"
        Me.InsertRibbonPage1.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.TablesRibbonPageGroup1, Me.IllustrationsRibbonPageGroup1, Me.LinksRibbonPageGroup1, Me.SymbolsRibbonPageGroup1})
        Me.InsertRibbonPage1.Name = "InsertRibbonPage1"
        Me.InsertRibbonPage1.Visible = False
        Me.TablesRibbonPageGroup1.AllowTextClipping = False
        Me.TablesRibbonPageGroup1.ItemLinks.Add(Me.InsertTableItem1)
        Me.TablesRibbonPageGroup1.Name = "TablesRibbonPageGroup1"
        Me.IllustrationsRibbonPageGroup1.ItemLinks.Add(Me.InsertPictureItem1)
        Me.IllustrationsRibbonPageGroup1.ItemLinks.Add(Me.InsertFloatingPictureItem1)
        Me.IllustrationsRibbonPageGroup1.Name = "IllustrationsRibbonPageGroup1"
        Me.LinksRibbonPageGroup1.ItemLinks.Add(Me.InsertBookmarkItem1)
        Me.LinksRibbonPageGroup1.ItemLinks.Add(Me.InsertHyperlinkItem1)
        Me.LinksRibbonPageGroup1.Name = "LinksRibbonPageGroup1"
        Me.SymbolsRibbonPageGroup1.AllowTextClipping = False
        Me.SymbolsRibbonPageGroup1.ItemLinks.Add(Me.InsertSymbolItem1)
        Me.SymbolsRibbonPageGroup1.Name = "SymbolsRibbonPageGroup1"
        Me.PageLayoutRibbonPage1.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.PageBackgroundRibbonPageGroup1})
        Me.PageLayoutRibbonPage1.Name = "PageLayoutRibbonPage1"
        Me.PageLayoutRibbonPage1.Visible = False
        Me.PageBackgroundRibbonPageGroup1.AllowTextClipping = False
        Me.PageBackgroundRibbonPageGroup1.ItemLinks.Add(Me.ChangePageColorItem1)
        Me.PageBackgroundRibbonPageGroup1.Name = "PageBackgroundRibbonPageGroup1"
        Me.TableDesignRibbonPage1.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.TableStyleOptionsRibbonPageGroup1, Me.TableStylesRibbonPageGroup1, Me.TableDrawBordersRibbonPageGroup1})
        Me.TableDesignRibbonPage1.Name = "TableDesignRibbonPage1"
        Me.TableDesignRibbonPage1.Visible = False
        Me.TableStyleOptionsRibbonPageGroup1.ItemLinks.Add(Me.ToggleFirstRowItem1)
        Me.TableStyleOptionsRibbonPageGroup1.ItemLinks.Add(Me.ToggleLastRowItem1)
        Me.TableStyleOptionsRibbonPageGroup1.ItemLinks.Add(Me.ToggleBandedRowsItem1)
        Me.TableStyleOptionsRibbonPageGroup1.ItemLinks.Add(Me.ToggleFirstColumnItem1)
        Me.TableStyleOptionsRibbonPageGroup1.ItemLinks.Add(Me.ToggleLastColumnItem1)
        Me.TableStyleOptionsRibbonPageGroup1.ItemLinks.Add(Me.ToggleBandedColumnsItem1)
        Me.TableStyleOptionsRibbonPageGroup1.Name = "TableStyleOptionsRibbonPageGroup1"
        Me.TableStylesRibbonPageGroup1.ItemLinks.Add(Me.GalleryChangeTableStyleItem1)
        Me.TableStylesRibbonPageGroup1.Name = "TableStylesRibbonPageGroup1"
        Me.TableDrawBordersRibbonPageGroup1.ItemLinks.Add(Me.ChangeTableBorderLineStyleItem1)
        Me.TableDrawBordersRibbonPageGroup1.ItemLinks.Add(Me.ChangeTableBorderLineWeightItem1)
        Me.TableDrawBordersRibbonPageGroup1.ItemLinks.Add(Me.ChangeTableBorderColorItem1)
        Me.TableDrawBordersRibbonPageGroup1.ItemLinks.Add(Me.ChangeTableBordersItem1)
        Me.TableDrawBordersRibbonPageGroup1.ItemLinks.Add(Me.ChangeTableCellsShadingItem1)
        Me.TableDrawBordersRibbonPageGroup1.Name = "TableDrawBordersRibbonPageGroup1"
    End Sub
End Class
