' Stand-in for the road and drainage engines: each member writes one line naming itself and its
' arguments to the command line and returns. Members that return a value are in EngineValues.vb.

Namespace VbMgdAcad2
    Partial Public Class arduCommands
        Public Sub activateOverrule(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "activateOverrule", args)
        End Sub
        Public Sub addstringsToSurface(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "addstringsToSurface", args)
        End Sub
        Public Sub adjustlevels(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "adjustlevels", args)
        End Sub
        Public Sub AJEBBatchPlot(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "AJEBBatchPlot", args)
        End Sub
        Public Sub AJEBCivilToolspace(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "AJEBCivilToolspace", args)
        End Sub
        Public Sub AJEBCOGOPointAdd2ptArc(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "AJEBCOGOPointAdd2ptArc", args)
        End Sub
        Public Sub AJEBCOGOPointAdd3ptArc(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "AJEBCOGOPointAdd3ptArc", args)
        End Sub
        Public Sub AJEBCOGOPointAddClose(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "AJEBCOGOPointAddClose", args)
        End Sub
        Public Sub AJEBCOGOPointAddLine(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "AJEBCOGOPointAddLine", args)
        End Sub
        Public Sub AJEBCOGOPointAddRectangle(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "AJEBCOGOPointAddRectangle", args)
        End Sub
        Public Sub AJEBCOGOPointDeleteSegment(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "AJEBCOGOPointDeleteSegment", args)
        End Sub
        Public Sub AJEBCOGOPointOrderAI(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "AJEBCOGOPointOrderAI", args)
        End Sub
        Public Sub AJEBCOGOPointOrderDistanceToNext(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "AJEBCOGOPointOrderDistanceToNext", args)
        End Sub
        Public Sub AJEBCOGOPointRemoveParam(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "AJEBCOGOPointRemoveParam", args)
        End Sub
        Public Sub AJEBCOGOPointSurfaceExclude(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "AJEBCOGOPointSurfaceExclude", args)
        End Sub
        Public Sub AJEBCreateSingleCOGOPoint(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "AJEBCreateSingleCOGOPoint", args)
        End Sub
        Public Sub AJEBCreateSubGradeModel(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "AJEBCreateSubGradeModel", args)
        End Sub
        Public Sub AJEBCreateUpdateProfileViews(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "AJEBCreateUpdateProfileViews", args)
        End Sub
        Public Sub AJEBECodeReport(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "AJEBECodeReport", args)
        End Sub
        Public Sub AJEBECOGOPointsLinearly(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "AJEBECOGOPointsLinearly", args)
        End Sub
        Public Sub AJEBECOGOPointsOnGrid(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "AJEBECOGOPointsOnGrid", args)
        End Sub
        Public Sub AJEBEPointPropertyDisplay(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "AJEBEPointPropertyDisplay", args)
        End Sub
        Public Sub AJEBExcelConnectExport(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "AJEBExcelConnectExport", args)
        End Sub
        Public Sub AJEBExcelConnectImport(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "AJEBExcelConnectImport", args)
        End Sub
        Public Sub AJEBExcelUpdateLinks(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "AJEBExcelUpdateLinks", args)
        End Sub
        Public Sub AJEBExportModel(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "AJEBExportModel", args)
        End Sub
        Public Sub AJEBExportSurface(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "AJEBExportSurface", args)
        End Sub
        Public Sub AJEBInitCogoPoints(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "AJEBInitCogoPoints", args)
        End Sub
        Public Sub AJEBInitOverrules(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "AJEBInitOverrules", args)
        End Sub
        Public Sub AJEBLaunchCorridorEZWorkspaceFromStartUp(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "AJEBLaunchCorridorEZWorkspaceFromStartUp", args)
        End Sub
        Public Sub AJEBLineCurveCalculator(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "AJEBLineCurveCalculator", args)
        End Sub
        Public Sub AJEBMigrateStringerSettings(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "AJEBMigrateStringerSettings", args)
        End Sub
        Public Sub AJEBMVCreateBrep(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "AJEBMVCreateBrep", args)
        End Sub
        Public Sub AJEBMVCreateBrepMesh(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "AJEBMVCreateBrepMesh", args)
        End Sub
        Public Sub AJEBOutputSubModelPoly(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "AJEBOutputSubModelPoly", args)
        End Sub
        Public Sub AJEBPolyPointsVerticalReference(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "AJEBPolyPointsVerticalReference", args)
        End Sub
        Public Sub AJEBQuadMenu(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "AJEBQuadMenu", args)
        End Sub
        Public Sub AJEBSectionalSurfaceVolumes(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "AJEBSectionalSurfaceVolumes", args)
        End Sub
        Public Sub AJEBSetupConditionalTemplates(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "AJEBSetupConditionalTemplates", args)
        End Sub
        Public Sub AJEBSetupProjectC3DStyles(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "AJEBSetupProjectC3DStyles", args)
        End Sub
        Public Sub AJEBSubGradeEditor(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "AJEBSubGradeEditor", args)
        End Sub
        Public Sub AJEBSyncC3DPGToCSD(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "AJEBSyncC3DPGToCSD", args)
        End Sub
        Public Sub AJEBTest(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "AJEBTest", args)
        End Sub
        Public Sub AJEBupdateCOGOPointGroups(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "AJEBupdateCOGOPointGroups", args)
        End Sub
        Public Sub AJEBUpdateCOGOPoints(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "AJEBUpdateCOGOPoints", args)
        End Sub
        Public Sub alignmentDrawTest(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "alignmentDrawTest", args)
        End Sub
        Public Sub arduALLOFF(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduALLOFF", args)
        End Sub
        Public Sub arduALLON(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduALLON", args)
        End Sub
        Public Sub ardub(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "ardub", args)
        End Sub
        Public Sub arduC(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduC", args)
        End Sub
        Public Sub arduCrash(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduCrash", args)
        End Sub
        Public Sub arduDeleteAlignment(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduDeleteAlignment", args)
        End Sub
        Public Sub arduEdit(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduEdit", args)
        End Sub
        Public Sub arduFormViewer(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduFormViewer", args)
        End Sub
        Public Sub arduGetXData(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduGetXData", args)
        End Sub
        Public Sub arduRemoveEntities(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduRemoveEntities", args)
        End Sub
        Public Sub ardUSavePolyline2D(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "ardUSavePolyline2D", args)
        End Sub
        Public Sub ardUSavePolyline3D(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "ardUSavePolyline3D", args)
        End Sub
        Public Sub arduSetXData(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduSetXData", args)
        End Sub
        Public Sub arduT(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduT", args)
        End Sub
        Public Sub arduTest(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduTest", args)
        End Sub
        Public Sub arduTestCatch(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduTestCatch", args)
        End Sub
        Public Sub arduv72dpolyToCoords(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv72dpolyToCoords", args)
        End Sub
        Public Sub arduv73dpolyToCoords(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv73dpolyToCoords", args)
        End Sub
        Public Sub arduv73dview(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv73dview", args)
        End Sub
        Public Sub arduv7acLayerList(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7acLayerList", args)
        End Sub
        Public Sub arduv7acLayerListRoadsGlobal(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7acLayerListRoadsGlobal", args)
        End Sub
        Public Sub arduv7acLayerListRoadsGlobalNEW(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7acLayerListRoadsGlobalNEW", args)
        End Sub
        Public Sub arduv7acLayerListRoadsLocal(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7acLayerListRoadsLocal", args)
        End Sub
        Public Sub arduv7acLayerListRoadsLocalNEW(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7acLayerListRoadsLocalNEW", args)
        End Sub
        Public Sub arduV7AddAlignment(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduV7AddAlignment", args)
        End Sub
        Public Sub arduv7adddatafolders(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7adddatafolders", args)
        End Sub
        Public Sub arduv7AddDataFoldersREAD(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7AddDataFoldersREAD", args)
        End Sub
        Public Sub arduv7AddLabelsToViewport(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7AddLabelsToViewport", args)
        End Sub
        Public Sub arduV7AddlinesToCache(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduV7AddlinesToCache", args)
        End Sub
        Public Sub arduv7AddMoreSettingsGlobal(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7AddMoreSettingsGlobal", args)
        End Sub
        Public Sub arduv7AddMoreSettingsLocal(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7AddMoreSettingsLocal", args)
        End Sub
        Public Sub arduv7AddRoadsToPipes(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7AddRoadsToPipes", args)
        End Sub
        Public Sub arduv7AddStringToRoad(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7AddStringToRoad", args)
        End Sub
        Public Sub arduv7AddToImplied(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7AddToImplied", args)
        End Sub
        Public Sub arduv7AdjustDTMCodes(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7AdjustDTMCodes", args)
        End Sub
        Public Sub arduv7AdSettings(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7AdSettings", args)
        End Sub
        Public Sub arduv7AJEBAExportPointGroup(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7AJEBAExportPointGroup", args)
        End Sub
        Public Sub ARDUV7AJEBALIGNGRIPSETTINGS(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "ARDUV7AJEBALIGNGRIPSETTINGS", args)
        End Sub
        Public Sub arduv7AJEBBatchEditor(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7AJEBBatchEditor", args)
        End Sub
        Public Sub arduv7AJEBBatchRun(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7AJEBBatchRun", args)
        End Sub
        Public Sub arduv7AJEBBCADTest(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7AJEBBCADTest", args)
        End Sub
        Public Sub arduv7AJEBBoundaryOutput(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7AJEBBoundaryOutput", args)
        End Sub
        Public Sub arduv7AJEBCodeSetConverter(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7AJEBCodeSetConverter", args)
        End Sub
        Public Sub arduv7AJEBCOGOCodeSet(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7AJEBCOGOCodeSet", args)
        End Sub
        Public Sub arduv7AJEBCOGOFileFormatEditor(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7AJEBCOGOFileFormatEditor", args)
        End Sub
        Public Sub arduv7AJEBCogoPointConversion(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7AJEBCogoPointConversion", args)
        End Sub
        Public Sub arduv7AJEBCOGOPointEditor(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7AJEBCOGOPointEditor", args)
        End Sub
        Public Sub arduv7AJEBCOGOPointGroups(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7AJEBCOGOPointGroups", args)
        End Sub
        Public Sub arduv7AJEBCOGOPointImport(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7AJEBCOGOPointImport", args)
        End Sub
        Public Sub arduv7AJEBCOGOPointQuadrantBearing(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7AJEBCOGOPointQuadrantBearing", args)
        End Sub
        Public Sub arduv7AJEBCogoPointsByPoly(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7AJEBCogoPointsByPoly", args)
        End Sub
        Public Sub arduv7AJEBCombinedSurface(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7AJEBCombinedSurface", args)
        End Sub
        Public Sub arduv7AJEBCombinedSurfacesSettings(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7AJEBCombinedSurfacesSettings", args)
        End Sub
        Public Sub arduv7AJEBComputeSurveyStrings(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7AJEBComputeSurveyStrings", args)
        End Sub
        Public Sub arduv7AJEBConvertC3DSurface(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7AJEBConvertC3DSurface", args)
        End Sub
        Public Sub arduv7AJEBCSDUniversalUpdate(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7AJEBCSDUniversalUpdate", args)
        End Sub
        Public Sub ARDUV7AJEBEXPORTFEATURELINES(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "ARDUV7AJEBEXPORTFEATURELINES", args)
        End Sub
        Public Sub arduv7AJEBGlobalStringEdit(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7AJEBGlobalStringEdit", args)
        End Sub
        Public Sub arduv7AJEBHECRASExport(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7AJEBHECRASExport", args)
        End Sub
        Public Sub arduv7AJEBHECRASImport(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7AJEBHECRASImport", args)
        End Sub
        Public Sub arduv7AJEBImportCodePointsByAlignment(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7AJEBImportCodePointsByAlignment", args)
        End Sub
        Public Sub arduv7AJEBModelViewer(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7AJEBModelViewer", args)
        End Sub
        Public Sub arduv7AJEBMVCADOutput(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7AJEBMVCADOutput", args)
        End Sub
        Public Sub arduv7AJEBPlotSettings(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7AJEBPlotSettings", args)
        End Sub
        Public Sub arduv7AJEBPointCloud(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7AJEBPointCloud", args)
        End Sub
        Public Sub arduv7AJEBQuickPointEdit(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7AJEBQuickPointEdit", args)
        End Sub
        Public Sub arduv7AJEBRedrawSurveyStrings(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7AJEBRedrawSurveyStrings", args)
        End Sub
        Public Sub arduv7AJEBSatelliteImage(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7AJEBSatelliteImage", args)
        End Sub
        Public Sub arduv7AJEBSatelliteSurface(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7AJEBSatelliteSurface", args)
        End Sub
        Public Sub arduv7AJEBSimplifySurface(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7AJEBSimplifySurface", args)
        End Sub
        Public Sub arduv7AJEBSiteworksStrings(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7AJEBSiteworksStrings", args)
        End Sub
        Public Sub arduv7AJEBStringerAttributesCogoPointOM(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7AJEBStringerAttributesCogoPointOM", args)
        End Sub
        Public Sub arduv7AJEBStringerAttributesEditCogoPoint(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7AJEBStringerAttributesEditCogoPoint", args)
        End Sub
        Public Sub arduv7AJEBStringerAttributesEditSurveyString(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7AJEBStringerAttributesEditSurveyString", args)
        End Sub
        Public Sub arduv7AJEBStringerAttributesExportSHP(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7AJEBStringerAttributesExportSHP", args)
        End Sub
        Public Sub arduv7AJEBStringerAttributesFieldValidator(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7AJEBStringerAttributesFieldValidator", args)
        End Sub
        Public Sub arduv7AJEBStringerAttributesProjectSettings(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7AJEBStringerAttributesProjectSettings", args)
        End Sub
        Public Sub arduv7AJEBStringerAttributesSetupSurveyStrings(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7AJEBStringerAttributesSetupSurveyStrings", args)
        End Sub
        Public Sub arduv7AJEBStringerAttributesSetupTables(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7AJEBStringerAttributesSetupTables", args)
        End Sub
        Public Sub arduv7AJEBStringerAttributesSurveyStringOM(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7AJEBStringerAttributesSurveyStringOM", args)
        End Sub
        Public Sub arduv7AJEBStringerAttributesSyncFromOD(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7AJEBStringerAttributesSyncFromOD", args)
        End Sub
        Public Sub arduv7AJEBStringerAttributesSyncFromPropertySet(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7AJEBStringerAttributesSyncFromPropertySet", args)
        End Sub
        Public Sub arduv7AJEBStringerAttributesSyncToCogoProperties(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7AJEBStringerAttributesSyncToCogoProperties", args)
        End Sub
        Public Sub arduv7AJEBStringerAttributesSyncToOD(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7AJEBStringerAttributesSyncToOD", args)
        End Sub
        Public Sub arduv7AJEBStringerAttributesSyncToPropertySet(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7AJEBStringerAttributesSyncToPropertySet", args)
        End Sub
        Public Sub arduv7AJEBStringerAttributesTableViewer(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7AJEBStringerAttributesTableViewer", args)
        End Sub
        Public Sub arduv7AJEBStringerSchemaEditor(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7AJEBStringerSchemaEditor", args)
        End Sub
        Public Sub arduv7AJEBStringerTopoDefaults(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7AJEBStringerTopoDefaults", args)
        End Sub
        Public Sub arduv7AJEBStringerUniversalUpdate(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7AJEBStringerUniversalUpdate", args)
        End Sub
        Public Sub arduv7AJEBSubgradeVariationsEditor(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7AJEBSubgradeVariationsEditor", args)
        End Sub
        Public Sub arduv7AJEBSurfaceFromLAS(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7AJEBSurfaceFromLAS", args)
        End Sub
        Public Sub arduv7AJEBSurfaceToPointFile(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7AJEBSurfaceToPointFile", args)
        End Sub
        Public Sub arduv7AJEBSurveyLineManager(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7AJEBSurveyLineManager", args)
        End Sub
        Public Sub arduv7AJEBSyncC3DUDPs(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7AJEBSyncC3DUDPs", args)
        End Sub
        Public Sub arduv7AJEBUpdateAllSubgradeModels(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7AJEBUpdateAllSubgradeModels", args)
        End Sub
        Public Sub arduv7AJEBUpdateCombinedSurfaces(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7AJEBUpdateCombinedSurfaces", args)
        End Sub
        Public Sub arduv7AJEBUpdatePointAttributes(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7AJEBUpdatePointAttributes", args)
        End Sub
        Public Sub arduV7AlAnnoByLabelStyleGLOBAL(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduV7AlAnnoByLabelStyleGLOBAL", args)
        End Sub
        Public Sub arduV7AlAnnoByLabelStyleLOCAL(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduV7AlAnnoByLabelStyleLOCAL", args)
        End Sub
        Public Sub arduV7AlignFrom3DPoly(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduV7AlignFrom3DPoly", args)
        End Sub
        Public Sub arduv7AlignmentAnnotationLabelSet(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7AlignmentAnnotationLabelSet", args)
        End Sub
        Public Sub arduV7AlignmentCalcsP(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduV7AlignmentCalcsP", args)
        End Sub
        Public Sub arduv7ALignmentCheck(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7ALignmentCheck", args)
        End Sub
        Public Sub arduV7AlignmentCopy(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduV7AlignmentCopy", args)
        End Sub
        Public Sub arduV7AlignmentCreateAll(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduV7AlignmentCreateAll", args)
        End Sub
        Public Sub arduV7AlignmentDeleteP(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduV7AlignmentDeleteP", args)
        End Sub
        Public Sub arduV7AlignmentEditP(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduV7AlignmentEditP", args)
        End Sub
        Public Sub arduv7alignmentFind(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7alignmentFind", args)
        End Sub
        Public Sub arduV7AlignmentGlobalColourManagement(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduV7AlignmentGlobalColourManagement", args)
        End Sub
        Public Sub arduV7AlignmentInsert(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduV7AlignmentInsert", args)
        End Sub
        Public Sub arduV7AlignmentParallel(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduV7AlignmentParallel", args)
        End Sub
        Public Sub arduV7AlignmentsImportP(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduV7AlignmentsImportP", args)
        End Sub
        Public Sub arduv7AlignmentTester(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7AlignmentTester", args)
        End Sub
        Public Sub arduV7AlignmentTrim(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduV7AlignmentTrim", args)
        End Sub
        Public Sub arduV7alignmentXML(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduV7alignmentXML", args)
        End Sub
        Public Sub arduv7AltDXml(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7AltDXml", args)
        End Sub
        Public Sub arduv7aPBLevels(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7aPBLevels", args)
        End Sub
        Public Sub arduv7AssignAllTemplatesToRoad(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7AssignAllTemplatesToRoad", args)
        End Sub
        Public Sub arduv7AssignProfileToLayout(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7AssignProfileToLayout", args)
        End Sub
        Public Sub arduv7audit(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7audit", args)
        End Sub
        Public Sub arduv7AutoModelAutoUpdateOFF(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7AutoModelAutoUpdateOFF", args)
        End Sub
        Public Sub arduv7AutoModelAutoUpdateON(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7AutoModelAutoUpdateON", args)
        End Sub
        Public Sub arduv7AutoPlot(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7AutoPlot", args)
        End Sub
        Public Sub arduv7BackupCopyData(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7BackupCopyData", args)
        End Sub
        Public Sub arduv7BELVETEC_AutoPlot(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7BELVETEC_AutoPlot", args)
        End Sub
        Public Sub arduv7BELVETEC_AutoPlotSettings(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7BELVETEC_AutoPlotSettings", args)
        End Sub
        Public Sub arduv7BELVETEC_Volumes(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7BELVETEC_Volumes", args)
        End Sub
        Public Sub arduv7BELVETECAlignmentGridEditor(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7BELVETECAlignmentGridEditor", args)
        End Sub
        Public Sub arduv7BELVETECAlignmentProfileFromCode(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7BELVETECAlignmentProfileFromCode", args)
        End Sub
        Public Sub arduv7BELVETECBestFitAlignment(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7BELVETECBestFitAlignment", args)
        End Sub
        Public Sub arduv7BELVETECCloneProfile(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7BELVETECCloneProfile", args)
        End Sub
        Public Sub arduv7BELVETECCogoPointInquiry(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7BELVETECCogoPointInquiry", args)
        End Sub
        Public Sub arduv7BELVETECConformanceReport(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7BELVETECConformanceReport", args)
        End Sub
        Public Sub arduv7BELVETECCorridorExportSettings(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7BELVETECCorridorExportSettings", args)
        End Sub
        Public Sub arduv7BELVETECCorridorManage(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7BELVETECCorridorManage", args)
        End Sub
        Public Sub arduv7BELVETECCorridorSettings(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7BELVETECCorridorSettings", args)
        End Sub
        Public Sub arduv7BELVETECCreateTestLabel(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7BELVETECCreateTestLabel", args)
        End Sub
        Public Sub arduv7BELVETECEditPointGroupC3DDetails(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7BELVETECEditPointGroupC3DDetails", args)
        End Sub
        Public Sub arduv7BELVETECExportCorridor(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7BELVETECExportCorridor", args)
        End Sub
        Public Sub arduv7BELVETECExportModelKML(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7BELVETECExportModelKML", args)
        End Sub
        Public Sub arduv7BELVETECGlobalCodeEditor(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7BELVETECGlobalCodeEditor", args)
        End Sub
        Public Sub arduv7BELVETECGripSettings(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7BELVETECGripSettings", args)
        End Sub
        Public Sub arduv7BELVETECIntersectionManager(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7BELVETECIntersectionManager", args)
        End Sub
        Public Sub arduv7BELVETECModelViewer(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7BELVETECModelViewer", args)
        End Sub
        Public Sub arduv7BELVETECModelViewerToggleDisplay(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7BELVETECModelViewerToggleDisplay", args)
        End Sub
        Public Sub arduv7BELVETECPointParameters(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7BELVETECPointParameters", args)
        End Sub
        Public Sub arduv7BELVETECPointsList(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7BELVETECPointsList", args)
        End Sub
        Public Sub arduv7BELVETECPointTransformation(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7BELVETECPointTransformation", args)
        End Sub
        Public Sub arduv7BELVETECProjectedProfiles(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7BELVETECProjectedProfiles", args)
        End Sub
        Public Sub arduv7BELVETECQuadEditor(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7BELVETECQuadEditor", args)
        End Sub
        Public Sub arduv7BELVETECRedrawSurveyStringsC3DDynamic(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7BELVETECRedrawSurveyStringsC3DDynamic", args)
        End Sub
        Public Sub arduv7BELVETECReplaceCodes(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7BELVETECReplaceCodes", args)
        End Sub
        Public Sub arduv7BELVETECSectionalVolumes(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7BELVETECSectionalVolumes", args)
        End Sub
        Public Sub arduv7BELVETECShiftChainages(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7BELVETECShiftChainages", args)
        End Sub
        Public Sub arduv7BELVETECSpecialDrainsEditor(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7BELVETECSpecialDrainsEditor", args)
        End Sub
        Public Sub arduv7BELVETECStringerImportJXL(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7BELVETECStringerImportJXL", args)
        End Sub
        Public Sub arduv7BELVETECStringerImportLeicaXML(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7BELVETECStringerImportLeicaXML", args)
        End Sub
        Public Sub arduv7BELVETECSurfaceIntersect(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7BELVETECSurfaceIntersect", args)
        End Sub
        Public Sub arduv7BELVETECSurveyStringSet(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7BELVETECSurveyStringSet", args)
        End Sub
        Public Sub arduv7BELVETECTraverseEditor(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7BELVETECTraverseEditor", args)
        End Sub
        Public Sub arduv7BELVETECTreeSymbols(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7BELVETECTreeSymbols", args)
        End Sub
        Public Sub arduv7BELVETECUpdateProjectedProfiles(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7BELVETECUpdateProjectedProfiles", args)
        End Sub
        Public Sub arduv7BELVETECUpdateWaterDrop(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7BELVETECUpdateWaterDrop", args)
        End Sub
        Public Sub arduv7BELVETECWaterDrop(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7BELVETECWaterDrop", args)
        End Sub
        Public Sub arduv7BuildAllActiveModels(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7BuildAllActiveModels", args)
        End Sub
        Public Sub arduv7c3dpoints(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7c3dpoints", args)
        End Sub
        Public Sub arduv7ChainageListCheck(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7ChainageListCheck", args)
        End Sub
        Public Sub arduv7ChainageWatch(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7ChainageWatch", args)
        End Sub
        Public Sub arduv7ChangeAlignmentDescription(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7ChangeAlignmentDescription", args)
        End Sub
        Public Sub arduv7ChangeAlignmentName(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7ChangeAlignmentName", args)
        End Sub
        Public Sub arduv7ChangeCommonPath(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7ChangeCommonPath", args)
        End Sub
        Public Sub arduv7ChangeDataPath(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7ChangeDataPath", args)
        End Sub
        Public Sub arduv7ChangeRoad(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7ChangeRoad", args)
        End Sub
        Public Sub arduv7CheckCutFill(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7CheckCutFill", args)
        End Sub
        Public Sub arduv7checkdepths(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7checkdepths", args)
        End Sub
        Public Sub ARDUV7CheckOUT(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "ARDUV7CheckOUT", args)
        End Sub
        Public Sub arduv7CheckShift(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7CheckShift", args)
        End Sub
        Public Sub arduV7checktestFiles(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduV7checktestFiles", args)
        End Sub
        Public Sub arduV7CheckViewports(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduV7CheckViewports", args)
        End Sub
        Public Sub arduv7CleanUpDrafting(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7CleanUpDrafting", args)
        End Sub
        Public Sub arduv7ClearAlignDTMForms(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7ClearAlignDTMForms", args)
        End Sub
        Public Sub arduv7CloseEditor(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7CloseEditor", args)
        End Sub
        Public Sub arduv7CloseMesh(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7CloseMesh", args)
        End Sub
        Public Sub arduv7CodeGroups(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7CodeGroups", args)
        End Sub
        Public Sub arduv7codelengths(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7codelengths", args)
        End Sub
        Public Sub arduV7CodePlotting(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduV7CodePlotting", args)
        End Sub
        Public Sub arduv7CodeZoning(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7CodeZoning", args)
        End Sub
        Public Sub arduv7Colors(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7Colors", args)
        End Sub
        Public Sub arduv7CombineReports(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7CombineReports", args)
        End Sub
        Public Sub arduv7CompareLABELS(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7CompareLABELS", args)
        End Sub
        Public Sub arduv7ComplexBatter(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7ComplexBatter", args)
        End Sub
        Public Sub arduv7ComputeComplexVolumes(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7ComputeComplexVolumes", args)
        End Sub
        Public Sub arduv7ComputeComplexVolumesSteps(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7ComputeComplexVolumesSteps", args)
        End Sub
        Public Sub arduv7ComputeVolumes(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7ComputeVolumes", args)
        End Sub
        Public Sub arduv7ConditionalTemplateRun(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7ConditionalTemplateRun", args)
        End Sub
        Public Sub arduv7ConditionalTemplateUpdate(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7ConditionalTemplateUpdate", args)
        End Sub
        Public Sub arduv7Convert3DPolyToSections(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7Convert3DPolyToSections", args)
        End Sub
        Public Sub arduv7CoordListing(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7CoordListing", args)
        End Sub
        Public Sub arduv7CopyLabelStyles(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7CopyLabelStyles", args)
        End Sub
        Public Sub arduv7CopyTo2019(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7CopyTo2019", args)
        End Sub
        Public Sub arduv7Create3dpoints(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7Create3dpoints", args)
        End Sub
        Public Sub arduv7CreateChainageLists(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7CreateChainageLists", args)
        End Sub
        Public Sub arduv7CreateChainageListsGlobal(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7CreateChainageListsGlobal", args)
        End Sub
        Public Sub arduV7createDTMP(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduV7createDTMP", args)
        End Sub
        Public Sub arduv7CreateProfile(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7CreateProfile", args)
        End Sub
        Public Sub arduv7CreateRiverProfile(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7CreateRiverProfile", args)
        End Sub
        Public Sub arduV7CreateTestFiles(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduV7CreateTestFiles", args)
        End Sub
        Public Sub arduv7createViewPortsFromPoly(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7createViewPortsFromPoly", args)
        End Sub
        Public Sub arduv7CrossSectionsPlottingOrder(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7CrossSectionsPlottingOrder", args)
        End Sub
        Public Sub arduV7curbProperties(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduV7curbProperties", args)
        End Sub
        Public Sub arduv7dataCheckerv7(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7dataCheckerv7", args)
        End Sub
        Public Sub arduv7DeleteCurrentRoad(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7DeleteCurrentRoad", args)
        End Sub
        Public Sub arduv7DeleteLabel(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7DeleteLabel", args)
        End Sub
        Public Sub arduv7DeleteRBWithMissingAlignments(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7DeleteRBWithMissingAlignments", args)
        End Sub
        Public Sub arduv7DepthReport(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7DepthReport", args)
        End Sub
        Public Sub arduv7DesignReview(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7DesignReview", args)
        End Sub
        Public Sub arduv7DisplayCurrentDataPath(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7DisplayCurrentDataPath", args)
        End Sub
        Public Sub arduv7DrainBatters(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7DrainBatters", args)
        End Sub
        Public Sub arduv7DrainEditor(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7DrainEditor", args)
        End Sub
        Public Sub arduv7DrainMatchingModels(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7DrainMatchingModels", args)
        End Sub
        Public Sub arduv7DrainPitShapes(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7DrainPitShapes", args)
        End Sub
        Public Sub arduv7DrapedProfiles(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7DrapedProfiles", args)
        End Sub
        Public Sub arduv7DrapedProfilesUpdate(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7DrapedProfilesUpdate", args)
        End Sub
        Public Sub arduv7DrawFromAFile(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7DrawFromAFile", args)
        End Sub
        Public Sub arduv7DrawLabels(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7DrawLabels", args)
        End Sub
        Public Sub arduv7DrawViewports(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7DrawViewports", args)
        End Sub
        Public Sub arduv7DriveCheckAllDriveways(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7DriveCheckAllDriveways", args)
        End Sub
        Public Sub arduv7DriveCreateAll(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7DriveCreateAll", args)
        End Sub
        Public Sub arduv7DriveCreateAllForARoad(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7DriveCreateAllForARoad", args)
        End Sub
        Public Sub arduv7DriveCrossingShape(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7DriveCrossingShape", args)
        End Sub
        Public Sub arduv7DriveEditOneDriveway(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7DriveEditOneDriveway", args)
        End Sub
        Public Sub arduv7DriveGrading(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7DriveGrading", args)
        End Sub
        Public Sub arduv7DrivePlotProfiles(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7DrivePlotProfiles", args)
        End Sub
        Public Sub arduv7DriveSetLayer(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7DriveSetLayer", args)
        End Sub
        Public Sub arduv7DriveVehicleEdit(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7DriveVehicleEdit", args)
        End Sub
        Public Sub arduv7DTMSelect(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7DTMSelect", args)
        End Sub
        Public Sub arduv7DTMVolumes(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7DTMVolumes", args)
        End Sub
        Public Sub arduV7DumpProfile(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduV7DumpProfile", args)
        End Sub
        Public Sub arduv7easeProperties(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7easeProperties", args)
        End Sub
        Public Sub arduv7EditApplicationFiles(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7EditApplicationFiles", args)
        End Sub
        Public Sub arduV7EditCommonAlignAnnotateP(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduV7EditCommonAlignAnnotateP", args)
        End Sub
        Public Sub arduv7EditCutFill(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7EditCutFill", args)
        End Sub
        Public Sub arduv7EditDefaults(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7EditDefaults", args)
        End Sub
        Public Sub arduv7EditDefaultsGlobal(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7EditDefaultsGlobal", args)
        End Sub
        Public Sub arduv7EditDefaultsGlobalNEW(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7EditDefaultsGlobalNEW", args)
        End Sub
        Public Sub arduv7EditDefaultsNEW(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7EditDefaultsNEW", args)
        End Sub
        Public Sub ARDUV7EDITDRAINSPIPESTXTp(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "ARDUV7EDITDRAINSPIPESTXTp", args)
        End Sub
        Public Sub ARDUV7EDITDRAINSPITSTXTp(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "ARDUV7EDITDRAINSPITSTXTp", args)
        End Sub
        Public Sub arduv7EditKerbDefaults(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7EditKerbDefaults", args)
        End Sub
        Public Sub arduv7EditLabels(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7EditLabels", args)
        End Sub
        Public Sub arduv7EditLabelStyle(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7EditLabelStyle", args)
        End Sub
        Public Sub arduv7EditLabelText(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7EditLabelText", args)
        End Sub
        Public Sub arduv7EditLabelTextEtc(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7EditLabelTextEtc", args)
        End Sub
        Public Sub arduV7EditLocalAlignAnnotateP(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduV7EditLocalAlignAnnotateP", args)
        End Sub
        Public Sub arduv7EditMshStandardP(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7EditMshStandardP", args)
        End Sub
        Public Sub arduv7EditTemplate(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7EditTemplate", args)
        End Sub
        Public Sub arduv7Enquire(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7Enquire", args)
        End Sub
        Public Sub arduv7Exp(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7Exp", args)
        End Sub
        Public Sub arduV7ExplodeEntities(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduV7ExplodeEntities", args)
        End Sub
        Public Sub arduv7ExportSurfaceXML(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7ExportSurfaceXML", args)
        End Sub
        Public Sub arduv7ExtendProfilePlot(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7ExtendProfilePlot", args)
        End Sub
        Public Sub arduV7EyeShot(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduV7EyeShot", args)
        End Sub
        Public Sub arduv7FindDuplicateLabels(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7FindDuplicateLabels", args)
        End Sub
        Public Sub arduv7FindInter(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7FindInter", args)
        End Sub
        Public Sub arduv7FindLines(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7FindLines", args)
        End Sub
        Public Sub arduV7Flip(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduV7Flip", args)
        End Sub
        Public Sub arduV7FlipNOXDATA(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduV7FlipNOXDATA", args)
        End Sub
        Public Sub arduv7FontsManage(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7FontsManage", args)
        End Sub
        Public Sub arduv7GeneralTest(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7GeneralTest", args)
        End Sub
        Public Sub arduV7GetStuff(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduV7GetStuff", args)
        End Sub
        Public Sub arduv7GLOBALAnnotationLabelSet(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7GLOBALAnnotationLabelSet", args)
        End Sub
        Public Sub arduv7GlobalDrivewayShape(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7GlobalDrivewayShape", args)
        End Sub
        Public Sub arduv7GlobalDrivewayStyle(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7GlobalDrivewayStyle", args)
        End Sub
        Public Sub ARDUV7GOO(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "ARDUV7GOO", args)
        End Sub
        Public Sub arduv7GradingCreate(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7GradingCreate", args)
        End Sub
        Public Sub arduv7GradingDelete(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7GradingDelete", args)
        End Sub
        Public Sub arduv7GradingEdit(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7GradingEdit", args)
        End Sub
        Public Sub arduv7HighWayPointNumbering(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7HighWayPointNumbering", args)
        End Sub
        Public Sub arduV7importLayers(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduV7importLayers", args)
        End Sub
        Public Sub arduV7IndexRoad(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduV7IndexRoad", args)
        End Sub
        Public Sub arduv7insertChainage(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7insertChainage", args)
        End Sub
        Public Sub arduv7inserttext(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7inserttext", args)
        End Sub
        Public Sub arduv7IntelligentSections(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7IntelligentSections", args)
        End Sub
        Public Sub arduv7IntelligentSectionsGLOBAL(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7IntelligentSectionsGLOBAL", args)
        End Sub
        Public Sub arduV7IntersectionCheck(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduV7IntersectionCheck", args)
        End Sub
        Public Sub arduv7JLProfileOptimiser(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7JLProfileOptimiser", args)
        End Sub
        Public Sub arduv7justsavepolylinesformodel(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7justsavepolylinesformodel", args)
        End Sub
        Public Sub arduv7KBAuto(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7KBAuto", args)
        End Sub
        Public Sub arduv7KBCreateEdit(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7KBCreateEdit", args)
        End Sub
        Public Sub arduv7KBPrint(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7KBPrint", args)
        End Sub
        Public Sub arduv7KerbReport(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7KerbReport", args)
        End Sub
        Public Sub arduv7LabelsDeletionsManager(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7LabelsDeletionsManager", args)
        End Sub
        Public Sub arduv7ListAlignments(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7ListAlignments", args)
        End Sub
        Public Sub arduv7listEntityNames(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7listEntityNames", args)
        End Sub
        Public Sub arduv7ListInternalGUID(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7ListInternalGUID", args)
        End Sub
        Public Sub arduv7ListModels(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7ListModels", args)
        End Sub
        Public Sub arduv7ListText(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7ListText", args)
        End Sub
        Public Sub arduv7LoadSubgradeDepths(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7LoadSubgradeDepths", args)
        End Sub
        Public Sub arduv7LoadSubgradeSlopes(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7LoadSubgradeSlopes", args)
        End Sub
        Public Sub arduv7LoadSubgradeVary(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7LoadSubgradeVary", args)
        End Sub
        Public Sub arduv7LocalDrivewayShape(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7LocalDrivewayShape", args)
        End Sub
        Public Sub arduv7LocalDrivewayStyle(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7LocalDrivewayStyle", args)
        End Sub
        Public Sub arduv7LotChainage(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7LotChainage", args)
        End Sub
        Public Sub arduv7LotLabels(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7LotLabels", args)
        End Sub
        Public Sub arduv7LotLevelOnLines(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7LotLevelOnLines", args)
        End Sub
        Public Sub arduV7Macros(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduV7Macros", args)
        End Sub
        Public Sub arduV7MakeAnError(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduV7MakeAnError", args)
        End Sub
        Public Sub arduv7MakeStatic(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7MakeStatic", args)
        End Sub
        Public Sub arduV7matchRoadTypeToAlignDesc(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduV7matchRoadTypeToAlignDesc", args)
        End Sub
        Public Sub arduV7MaterialsByChainage(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduV7MaterialsByChainage", args)
        End Sub
        Public Sub arduv7MaterialsByInterpolation(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7MaterialsByInterpolation", args)
        End Sub
        Public Sub arduv7MaterialsList(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7MaterialsList", args)
        End Sub
        Public Sub arduv7MegaTin(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7MegaTin", args)
        End Sub
        Public Sub arduv7ModelBuildV9(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7ModelBuildV9", args)
        End Sub
        Public Sub arduv7ModelUtilities(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7ModelUtilities", args)
        End Sub
        Public Sub arduv7MoveEverything(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7MoveEverything", args)
        End Sub
        Public Sub arduv7MoveObjectProfile(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7MoveObjectProfile", args)
        End Sub
        Public Sub arduv7MoveRoadsAndSUrfaces(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7MoveRoadsAndSUrfaces", args)
        End Sub
        Public Sub arduv7MultiPlotProfiles(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7MultiPlotProfiles", args)
        End Sub
        Public Sub arduv7MultiPlotSections(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7MultiPlotSections", args)
        End Sub
        Public Sub arduv7MXCodeLookup(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7MXCodeLookup", args)
        End Sub
        Public Sub arduv7MXCodeLookupGlobal(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7MXCodeLookupGlobal", args)
        End Sub
        Public Sub arduV7MXGenio(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduV7MXGenio", args)
        End Sub
        Public Sub arduV7MXGenioEnhanced(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduV7MXGenioEnhanced", args)
        End Sub
        Public Sub arduv7MyZoom(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7MyZoom", args)
        End Sub
        Public Sub arduv7NamedChainageLists(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7NamedChainageLists", args)
        End Sub
        Public Sub arduv7NationalChainages(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7NationalChainages", args)
        End Sub
        Public Sub arduv7NewSections(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7NewSections", args)
        End Sub
        Public Sub arduv7NewSetOut(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7NewSetOut", args)
        End Sub
        Public Sub arduV7nominateSideRoad(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduV7nominateSideRoad", args)
        End Sub
        Public Sub arduv7NPAddLayer(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7NPAddLayer", args)
        End Sub
        Public Sub ARDUV7NPCatchmentDataRATIONAL(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "ARDUV7NPCatchmentDataRATIONAL", args)
        End Sub
        Public Sub ARDUV7NPCatchmentDataSWMM(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "ARDUV7NPCatchmentDataSWMM", args)
        End Sub
        Public Sub arduv7NPComputeFlows(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7NPComputeFlows", args)
        End Sub
        Public Sub ARDUV7NPCreateEditRoad(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "ARDUV7NPCreateEditRoad", args)
        End Sub
        Public Sub arduv7NPCreateService(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7NPCreateService", args)
        End Sub
        Public Sub arduv7NPCreateWaterSupply(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7NPCreateWaterSupply", args)
        End Sub
        Public Sub ARDUV7NPDefaults(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "ARDUV7NPDefaults", args)
        End Sub
        Public Sub arduv7NPDeleteNetwork(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7NPDeleteNetwork", args)
        End Sub
        Public Sub arduv7NPDeleteNode(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7NPDeleteNode", args)
        End Sub
        Public Sub arduv7NPDeletePipe(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7NPDeletePipe", args)
        End Sub
        Public Sub ARDUV7NPDrawNetwork(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "ARDUV7NPDrawNetwork", args)
        End Sub
        Public Sub ARDUV7NPDrawPits(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "ARDUV7NPDrawPits", args)
        End Sub
        Public Sub ARDUV7NPDumpData(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "ARDUV7NPDumpData", args)
        End Sub
        Public Sub arduv7NPEditNetworkSettings(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7NPEditNetworkSettings", args)
        End Sub
        Public Sub ARDUV7NPEpaNetNodes(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "ARDUV7NPEpaNetNodes", args)
        End Sub
        Public Sub ARDUV7NPEpaNetPipes(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "ARDUV7NPEpaNetPipes", args)
        End Sub
        Public Sub ARDUV7NPEpaPUMPS(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "ARDUV7NPEpaPUMPS", args)
        End Sub
        Public Sub ARDUV7NPEpaReservoirs(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "ARDUV7NPEpaReservoirs", args)
        End Sub
        Public Sub ARDUV7NPEpaTanks(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "ARDUV7NPEpaTanks", args)
        End Sub
        Public Sub ARDUV7NPExportNetwork(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "ARDUV7NPExportNetwork", args)
        End Sub
        Public Sub ARDUV7NPHighlightBranches(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "ARDUV7NPHighlightBranches", args)
        End Sub
        Public Sub ARDUV7NPHighlightPipes(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "ARDUV7NPHighlightPipes", args)
        End Sub
        Public Sub ARDUV7NPImportNetwork(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "ARDUV7NPImportNetwork", args)
        End Sub
        Public Sub arduv7NPMergeDrafting(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7NPMergeDrafting", args)
        End Sub
        Public Sub arduv7NPMergeNetworks(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7NPMergeNetworks", args)
        End Sub
        Public Sub arduv7NPNewOutlet(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7NPNewOutlet", args)
        End Sub
        Public Sub ARDUV7NPPipeDataSWMM(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "ARDUV7NPPipeDataSWMM", args)
        End Sub
        Public Sub arduv7NPPrintPipeClashes(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7NPPrintPipeClashes", args)
        End Sub
        Public Sub ARDUV7NPQuickExportToEpaNet(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "ARDUV7NPQuickExportToEpaNet", args)
        End Sub
        Public Sub ARDUV7NPQuickExportToSWMM(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "ARDUV7NPQuickExportToSWMM", args)
        End Sub
        Public Sub ARDUV7NPredrawNetworks(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "ARDUV7NPredrawNetworks", args)
        End Sub
        Public Sub ARDUV7NPremoveBranchHighlight(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "ARDUV7NPremoveBranchHighlight", args)
        End Sub
        Public Sub ARDUV7NPREMOVEHighlightPipes(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "ARDUV7NPREMOVEHighlightPipes", args)
        End Sub
        Public Sub arduv7NPReports(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7NPReports", args)
        End Sub
        Public Sub ARDUV7NPRoadTemplates(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "ARDUV7NPRoadTemplates", args)
        End Sub
        Public Sub ARDUV7NPRoadVGE(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "ARDUV7NPRoadVGE", args)
        End Sub
        Public Sub ARDUV7NPRoadViewer(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "ARDUV7NPRoadViewer", args)
        End Sub
        Public Sub ARDUV7NPSelectPipesForPlotting(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "ARDUV7NPSelectPipesForPlotting", args)
        End Sub
        Public Sub ARDUV7NPSpecifiedFlows(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "ARDUV7NPSpecifiedFlows", args)
        End Sub
        Public Sub arduv7NPSplitPipe(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7NPSplitPipe", args)
        End Sub
        Public Sub arduv7NPVGE(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7NPVGE", args)
        End Sub
        Public Sub ARDUV7NPViewProfile(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "ARDUV7NPViewProfile", args)
        End Sub
        Public Sub arduv7NPwatersupply(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7NPwatersupply", args)
        End Sub
        Public Sub arduv7NPWaterSupplySpecifyProfiles(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7NPWaterSupplySpecifyProfiles", args)
        End Sub
        Public Sub arduv7Numberpoints(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7Numberpoints", args)
        End Sub
        Public Sub arduv7NumberTriangles(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7NumberTriangles", args)
        End Sub
        Public Sub arduv7ObjectDumpPipeData(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7ObjectDumpPipeData", args)
        End Sub
        Public Sub arduv7ObjectPipeDataChecking(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7ObjectPipeDataChecking", args)
        End Sub
        Public Sub arduv7ObjectPlan(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7ObjectPlan", args)
        End Sub
        Public Sub arduv7ObjectProfiles(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7ObjectProfiles", args)
        End Sub
        Public Sub arduv7ObjectProfilesALL(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7ObjectProfilesALL", args)
        End Sub
        Public Sub arduv7ObjectSections(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7ObjectSections", args)
        End Sub
        Public Sub arduv7ObjectUpdate(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7ObjectUpdate", args)
        End Sub
        Public Sub arduv7ObjectUpdateCURRENT(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7ObjectUpdateCURRENT", args)
        End Sub
        Public Sub arduv7OffRamps(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7OffRamps", args)
        End Sub
        Public Sub arduv7OLDMultiPlotProfiles(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7OLDMultiPlotProfiles", args)
        End Sub
        Public Sub arduv7OldSuperTableEditing(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7OldSuperTableEditing", args)
        End Sub
        Public Sub arduv7OneRoadLabelling(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7OneRoadLabelling", args)
        End Sub
        Public Sub arduV7OpenCommon(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduV7OpenCommon", args)
        End Sub
        Public Sub arduV7OpenData(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduV7OpenData", args)
        End Sub
        Public Sub arduV7OpenTemp(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduV7OpenTemp", args)
        End Sub
        Public Sub arduv7orphankerbs(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7orphankerbs", args)
        End Sub
        Public Sub ARDUv7pbDeleteLayers(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "ARDUv7pbDeleteLayers", args)
        End Sub
        Public Sub arduv7PBEnvR(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7PBEnvR", args)
        End Sub
        Public Sub arduv7PBJoinOneRoad(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7PBJoinOneRoad", args)
        End Sub
        Public Sub arduv7PBKnuckles(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7PBKnuckles", args)
        End Sub
        Public Sub arduv7PBNewCuldesacs(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7PBNewCuldesacs", args)
        End Sub
        Public Sub arduv7PBREPORTS(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7PBREPORTS", args)
        End Sub
        Public Sub arduv7PBResetLong(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7PBResetLong", args)
        End Sub
        Public Sub arduv7PBResetXsectPlottingParametersToDefaults(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7PBResetXsectPlottingParametersToDefaults", args)
        End Sub
        Public Sub arduv7PBSectionR(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7PBSectionR", args)
        End Sub
        Public Sub arduv7PBStringR(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7PBStringR", args)
        End Sub
        Public Sub arduv7PBVersion(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7PBVersion", args)
        End Sub
        Public Sub arduv7PBVertR(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7PBVertR", args)
        End Sub
        Public Sub arduv7PBVertRCH(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7PBVertRCH", args)
        End Sub
        Public Sub arduv7PBVertRCHcHECK(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7PBVertRCHcHECK", args)
        End Sub
        Public Sub arduv7PlatesManager(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7PlatesManager", args)
        End Sub
        Public Sub arduv7PlotProfiles(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7PlotProfiles", args)
        End Sub
        Public Sub arduv7PlotSections(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7PlotSections", args)
        End Sub
        Public Sub arduv7PlotTadpoles(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7PlotTadpoles", args)
        End Sub
        Public Sub arduv7PlottingUpdate(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7PlottingUpdate", args)
        End Sub
        Public Sub arduv7PolyLot(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7PolyLot", args)
        End Sub
        Public Sub arduv7PrintErrors(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7PrintErrors", args)
        End Sub
        Public Sub arduv7PrintLabelSettings(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7PrintLabelSettings", args)
        End Sub
        Public Sub arduv7printLengths(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7printLengths", args)
        End Sub
        Public Sub arduv7ProfileLayouts(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7ProfileLayouts", args)
        End Sub
        Public Sub arduv7ProfileManager(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7ProfileManager", args)
        End Sub
        Public Sub arduV7ProfileView(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduV7ProfileView", args)
        End Sub
        Public Sub arduv7qmenu(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7qmenu", args)
        End Sub
        Public Sub arduv7QuickScan(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7QuickScan", args)
        End Sub
        Public Sub arduv7RandomLabels(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7RandomLabels", args)
        End Sub
        Public Sub arduv7RandomOffsets(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7RandomOffsets", args)
        End Sub
        Public Sub arduv7RandomRoadPlot(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7RandomRoadPlot", args)
        End Sub
        Public Sub arduv7RandomSlopes(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7RandomSlopes", args)
        End Sub
        Public Sub arduv7RandomVCPlot(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7RandomVCPlot", args)
        End Sub
        Public Sub arduV7ReadCSVFile(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduV7ReadCSVFile", args)
        End Sub
        Public Sub arduV7ReadDTMFileP(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduV7ReadDTMFileP", args)
        End Sub
        Public Sub arduv7ReadPoly(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7ReadPoly", args)
        End Sub
        Public Sub arduv7ReadRomanianAlignment(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7ReadRomanianAlignment", args)
        End Sub
        Public Sub arduv7ReadSharedData(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7ReadSharedData", args)
        End Sub
        Public Sub arduv7ReadTOT(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7ReadTOT", args)
        End Sub
        Public Sub arduv7RecalcAll(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7RecalcAll", args)
        End Sub
        Public Sub arduv7RedrawByInterface(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7RedrawByInterface", args)
        End Sub
        Public Sub arduv7RedrawOneRoadLabelling(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7RedrawOneRoadLabelling", args)
        End Sub
        Public Sub arduv7RedrawRandomRoadPlot(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7RedrawRandomRoadPlot", args)
        End Sub
        Public Sub arduv7RenameLayout(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7RenameLayout", args)
        End Sub
        Public Sub arduV7ReportDatumCodes(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduV7ReportDatumCodes", args)
        End Sub
        Public Sub arduv7ReportDescription(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7ReportDescription", args)
        End Sub
        Public Sub arduV7ReportProjectData(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduV7ReportProjectData", args)
        End Sub
        Public Sub arduV7ReportRoadWidths(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduV7ReportRoadWidths", args)
        End Sub
        Public Sub arduV7ReportStepVolumes(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduV7ReportStepVolumes", args)
        End Sub
        Public Sub arduV7ReportTerrainData(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduV7ReportTerrainData", args)
        End Sub
        Public Sub arduV7ReportTopCodes(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduV7ReportTopCodes", args)
        End Sub
        Public Sub arduV7ReportVCData(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduV7ReportVCData", args)
        End Sub
        Public Sub arduV7Reset(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduV7Reset", args)
        End Sub
        Public Sub arduv7ResetCurrentDataPathToDefault(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7ResetCurrentDataPathToDefault", args)
        End Sub
        Public Sub arduv7ResetLabel(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7ResetLabel", args)
        End Sub
        Public Sub arduv7ResetLayoutLabels(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7ResetLayoutLabels", args)
        End Sub
        Public Sub arduv7ResetVGESettings(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7ResetVGESettings", args)
        End Sub
        Public Sub arduv7RoadAuto(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7RoadAuto", args)
        End Sub
        Public Sub arduv7RoadMatchingModels(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7RoadMatchingModels", args)
        End Sub
        Public Sub arduv7RoadProperties(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7RoadProperties", args)
        End Sub
        Public Sub arduv7RoadSightDistanceSettings(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7RoadSightDistanceSettings", args)
        End Sub
        Public Sub arduv7RoadStationsList(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7RoadStationsList", args)
        End Sub
        Public Sub arduv7ROMDepthFileMaker(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7ROMDepthFileMaker", args)
        End Sub
        Public Sub arduv7ROMDepthFileSelector(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7ROMDepthFileSelector", args)
        End Sub
        Public Sub arduv7ROMRetainingWalls(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7ROMRetainingWalls", args)
        End Sub
        Public Sub arduv7ROMSubgradeMinWidth(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7ROMSubgradeMinWidth", args)
        End Sub
        Public Sub arduv7ROMSubgradeSuper(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7ROMSubgradeSuper", args)
        End Sub
        Public Sub arduv7ROMSubgradeSuperFileSelector(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7ROMSubgradeSuperFileSelector", args)
        End Sub
        Public Sub arduv7Roundabout(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7Roundabout", args)
        End Sub
        Public Sub arduv7RoundVCRadius(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7RoundVCRadius", args)
        End Sub
        Public Sub arduv7Save2DPlan(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7Save2DPlan", args)
        End Sub
        Public Sub arduv7SaveRetainingPlan(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7SaveRetainingPlan", args)
        End Sub
        Public Sub arduv7SaveSegmentedPlan(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7SaveSegmentedPlan", args)
        End Sub
        Public Sub arduv7SaveVerticals(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7SaveVerticals", args)
        End Sub
        Public Sub arduv7ScanTime(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7ScanTime", args)
        End Sub
        Public Sub arduv7SectionPlotCOnvert(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7SectionPlotCOnvert", args)
        End Sub
        Public Sub arduv7SectionPlotSelection(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7SectionPlotSelection", args)
        End Sub
        Public Sub arduv7SelectDisplay(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7SelectDisplay", args)
        End Sub
        Public Sub arduv7SelectRoadAndEditDesign(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7SelectRoadAndEditDesign", args)
        End Sub
        Public Sub arduv7SelectRoadAndEditDesignNew(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7SelectRoadAndEditDesignNew", args)
        End Sub
        Public Sub arduv7SelectSymbolsforXsectPlotting(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7SelectSymbolsforXsectPlotting", args)
        End Sub
        Public Sub arduv7SetChainageRange(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7SetChainageRange", args)
        End Sub
        Public Sub arduv7SetChainageRangeNewxsect(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7SetChainageRangeNewxsect", args)
        End Sub
        Public Sub arduv7SetFlagsforNotify(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7SetFlagsforNotify", args)
        End Sub
        Public Sub arduv7SetFlagToSaveVolumes(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7SetFlagToSaveVolumes", args)
        End Sub
        Public Sub arduv7SetOtherAlignmentForProfile(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7SetOtherAlignmentForProfile", args)
        End Sub
        Public Sub arduv7SetOut(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7SetOut", args)
        End Sub
        Public Sub arduv7SetPlotItemsGlobal(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7SetPlotItemsGlobal", args)
        End Sub
        Public Sub arduv7SetPlotItemsLocal(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7SetPlotItemsLocal", args)
        End Sub
        Public Sub arduv7SetUpDefaults(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7SetUpDefaults", args)
        End Sub
        Public Sub arduv7SetUpProfiles(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7SetUpProfiles", args)
        End Sub
        Public Sub arduv7SetUpXsects(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7SetUpXsects", args)
        End Sub
        Public Sub arduv7SHareData(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7SHareData", args)
        End Sub
        Public Sub arduv7shiftListing(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7shiftListing", args)
        End Sub
        Public Sub arduv7ShowErrorForm(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7ShowErrorForm", args)
        End Sub
        Public Sub arduv7SideBdy(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7SideBdy", args)
        End Sub
        Public Sub arduv7SightDistance(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7SightDistance", args)
        End Sub
        Public Sub arduv7SightDistanceTable(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7SightDistanceTable", args)
        End Sub
        Public Sub arduv7SpecifyDriveways(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7SpecifyDriveways", args)
        End Sub
        Public Sub arduV7SplitSize(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduV7SplitSize", args)
        End Sub
        Public Sub arduv7spotheights(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7spotheights", args)
        End Sub
        Public Sub ARDUv7SSTiming(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "ARDUv7SSTiming", args)
        End Sub
        Public Sub arduv7StandardsChecker(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7StandardsChecker", args)
        End Sub
        Public Sub arduv7StandardStationsLocal(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7StandardStationsLocal", args)
        End Sub
        Public Sub arduv7StepsOnSections(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7StepsOnSections", args)
        End Sub
        Public Sub arduv7stringerOnOff(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7stringerOnOff", args)
        End Sub
        Public Sub arduv7SubgradeCopyTest(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7SubgradeCopyTest", args)
        End Sub
        Public Sub arduv7SubgradeDepths(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7SubgradeDepths", args)
        End Sub
        Public Sub arduv7SubGradeLayerPolys(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7SubGradeLayerPolys", args)
        End Sub
        Public Sub arduv7SubgradeLengths(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7SubgradeLengths", args)
        End Sub
        Public Sub arduv7SubGradeListing(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7SubGradeListing", args)
        End Sub
        Public Sub arduv7SubgradeModel(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7SubgradeModel", args)
        End Sub
        Public Sub arduv7subgradepolyshapes(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7subgradepolyshapes", args)
        End Sub
        Public Sub arduv7SubGradeSolids(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7SubGradeSolids", args)
        End Sub
        Public Sub arduv7SuperAlign(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7SuperAlign", args)
        End Sub
        Public Sub arduv7SuperTableMaker(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7SuperTableMaker", args)
        End Sub
        Public Sub arduV7SUrfaceOnOff(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduV7SUrfaceOnOff", args)
        End Sub
        Public Sub arduV7SweptPath(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduV7SweptPath", args)
        End Sub
        Public Sub arduv7SwitchRoadProfile(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7SwitchRoadProfile", args)
        End Sub
        Public Sub arduv7TagEntities(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7TagEntities", args)
        End Sub
        Public Sub arduv7TemporarySettings(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7TemporarySettings", args)
        End Sub
        Public Sub arduv7testarcc3dalign(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7testarcc3dalign", args)
        End Sub
        Public Sub arduV7TestBlocks(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduV7TestBlocks", args)
        End Sub
        Public Sub arduv7testCranking(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7testCranking", args)
        End Sub
        Public Sub arduV7TestDeleteEntsInPlotPreview(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduV7TestDeleteEntsInPlotPreview", args)
        End Sub
        Public Sub ARDUv7TestDict(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "ARDUv7TestDict", args)
        End Sub
        Public Sub arduv7TestDictionaryLabels(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7TestDictionaryLabels", args)
        End Sub
        Public Sub arduv7TestDrawPaper(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7TestDrawPaper", args)
        End Sub
        Public Sub arduV7TestFileIO(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduV7TestFileIO", args)
        End Sub
        Public Sub arduv7TestFilter(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7TestFilter", args)
        End Sub
        Public Sub arduv7TestFlatTriangles(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7TestFlatTriangles", args)
        End Sub
        Public Sub arduv7testForm(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7testForm", args)
        End Sub
        Public Sub arduv7TestHD(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7TestHD", args)
        End Sub
        Public Sub arduv7testMesh(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7testMesh", args)
        End Sub
        Public Sub arduv7TestORSectPlot(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7TestORSectPlot", args)
        End Sub
        Public Sub arduv7testPanel(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7testPanel", args)
        End Sub
        Public Sub arduV7TestPolyRead(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduV7TestPolyRead", args)
        End Sub
        Public Sub arduv7TestProfileMerge(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7TestProfileMerge", args)
        End Sub
        Public Sub arduv7TestRevisedContours(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7TestRevisedContours", args)
        End Sub
        Public Sub arduv7TestRoadDataRead(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7TestRoadDataRead", args)
        End Sub
        Public Sub arduv7TestSections(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7TestSections", args)
        End Sub
        Public Sub ARDUV7TestSplice(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "ARDUV7TestSplice", args)
        End Sub
        Public Sub arduv7TestStationOffset(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7TestStationOffset", args)
        End Sub
        Public Sub arduv7TestSubgradeTriangles(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7TestSubgradeTriangles", args)
        End Sub
        Public Sub arduv7TestSuperSurface(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7TestSuperSurface", args)
        End Sub
        Public Sub arduv7TestTrianglesAtAPoint(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7TestTrianglesAtAPoint", args)
        End Sub
        Public Sub arduv7TestXsectPlotSurface(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7TestXsectPlotSurface", args)
        End Sub
        Public Sub arduV7TestXsectWidths(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduV7TestXsectWidths", args)
        End Sub
        Public Sub arduv7TitleBlockEditor(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7TitleBlockEditor", args)
        End Sub
        Public Sub arduv7ToggleTotalModelLineDrawing(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7ToggleTotalModelLineDrawing", args)
        End Sub
        Public Sub arduv7TreePlan(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7TreePlan", args)
        End Sub
        Public Sub arduv7TrimFlag(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7TrimFlag", args)
        End Sub
        Public Sub arduV7TurnOnLog(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduV7TurnOnLog", args)
        End Sub
        Public Sub arduv7UNDeleteLabel(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7UNDeleteLabel", args)
        End Sub
        Public Sub arduv7UndeleteRoad(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7UndeleteRoad", args)
        End Sub
        Public Sub arduv7UnhideVGE(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7UnhideVGE", args)
        End Sub
        Public Sub arduv7UnstableRun(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7UnstableRun", args)
        End Sub
        Public Sub arduv7unstablevolumes(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7unstablevolumes", args)
        End Sub
        Public Sub arduv7VCMaker(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7VCMaker", args)
        End Sub
        Public Sub ARDUV7VehicleCreate(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "ARDUV7VehicleCreate", args)
        End Sub
        Public Sub ARDUV7VehicleDraw(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "ARDUV7VehicleDraw", args)
        End Sub
        Public Sub arduv7VGEColoursP(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7VGEColoursP", args)
        End Sub
        Public Sub arduv7VGEProfiles(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7VGEProfiles", args)
        End Sub
        Public Sub arduV7ViewAString(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduV7ViewAString", args)
        End Sub
        Public Sub arduv7Volumes(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7Volumes", args)
        End Sub
        Public Sub arduV7VolumesReport(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduV7VolumesReport", args)
        End Sub
        Public Sub arduv7WriteDrainageLevels(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7WriteDrainageLevels", args)
        End Sub
        Public Sub arduv7WriteOutDtm(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7WriteOutDtm", args)
        End Sub
        Public Sub arduV7writeOutTransferStrings(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduV7writeOutTransferStrings", args)
        End Sub
        Public Sub arduv7WriteRoadsDataFile(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7WriteRoadsDataFile", args)
        End Sub
        Public Sub arduV7WriteV39Files(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduV7WriteV39Files", args)
        End Sub
        Public Sub arduv7writeXML(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7writeXML", args)
        End Sub
        Public Sub arduv7XSectLabels(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7XSectLabels", args)
        End Sub
        Public Sub arduV7XsectView(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduV7XsectView", args)
        End Sub
        Public Sub arduV7XsectViewArrangeWindows(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduV7XsectViewArrangeWindows", args)
        End Sub
        Public Sub arduV7XsectViewCloseWindows(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduV7XsectViewCloseWindows", args)
        End Sub
        Public Sub arduv7XsectViewDefaultObjects(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7XsectViewDefaultObjects", args)
        End Sub
        Public Sub arduV7xsectViewSettings(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduV7xsectViewSettings", args)
        End Sub
        Public Sub arduV7XsectViewSubgrade(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduV7XsectViewSubgrade", args)
        End Sub
        Public Sub arduv7zoompt(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7zoompt", args)
        End Sub
        Public Sub arduv7ZoomTriangle(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7ZoomTriangle", args)
        End Sub
        Public Sub BELVETECCorridorSync(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "BELVETECCorridorSync", args)
        End Sub
        Public Sub BELVETECDeleteSurveyLines(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "BELVETECDeleteSurveyLines", args)
        End Sub
        Public Sub BELVETECEditCOGOPoint(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "BELVETECEditCOGOPoint", args)
        End Sub
        Public Sub BELVETECEditCOGOPointPosition(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "BELVETECEditCOGOPointPosition", args)
        End Sub
        Public Sub BELVETECExcelView(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "BELVETECExcelView", args)
        End Sub
        Public Sub BELVETECInitCogoPoints(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "BELVETECInitCogoPoints", args)
        End Sub
        Public Sub BELVETECInitOverrules(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "BELVETECInitOverrules", args)
        End Sub
        Public Sub BELVETECLaunchCorridorEZWorkspace(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "BELVETECLaunchCorridorEZWorkspace", args)
        End Sub
        Public Sub BELVETECLaunchCSDToolspace(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "BELVETECLaunchCSDToolspace", args)
        End Sub
        Public Sub BELVETECLaunchStringerTopoToolspace(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "BELVETECLaunchStringerTopoToolspace", args)
        End Sub
        Public Sub BELVETECPointGroupTable(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "BELVETECPointGroupTable", args)
        End Sub
        Public Sub BELVETECPointGroupTableStyles(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "BELVETECPointGroupTableStyles", args)
        End Sub
        Public Sub BELVETECRecoverCogoPoints(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "BELVETECRecoverCogoPoints", args)
        End Sub
        Public Sub BELVETECReferenceStrings(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "BELVETECReferenceStrings", args)
        End Sub
        Public Sub belvetecSetApplicationTitle(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "belvetecSetApplicationTitle", args)
        End Sub
        Public Sub BELVETECUpdateCOGOPointsScale(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "BELVETECUpdateCOGOPointsScale", args)
        End Sub
        Public Sub BELVETECUpdateLabelsScale(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "BELVETECUpdateLabelsScale", args)
        End Sub
        Public Sub bricsCADC3DObjectConvert(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "bricsCADC3DObjectConvert", args)
        End Sub
        Public Sub bricsCADC3DObjectConvertFromFile(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "bricsCADC3DObjectConvertFromFile", args)
        End Sub
        Public Sub bricsCADSurfaceManager(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "bricsCADSurfaceManager", args)
        End Sub
        Public Sub bricsCADSurfaceStyles(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "bricsCADSurfaceStyles", args)
        End Sub
        Public Sub CADDeleteLabel(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "CADDeleteLabel", args)
        End Sub
        Public Sub checkDriveway(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "checkDriveway", args)
        End Sub
        Public Sub checkGrading(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "checkGrading", args)
        End Sub
        Public Sub checkNewDriveway(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "checkNewDriveway", args)
        End Sub
        Public Sub checkPiping(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "checkPiping", args)
        End Sub
        Public Sub cleanupFloatingWindows(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "cleanupFloatingWindows", args)
        End Sub
        Public Sub ClearToolspaces(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "ClearToolspaces", args)
        End Sub
        Public Sub codeListForARoad(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "codeListForARoad", args)
        End Sub
        Public Sub commandTest(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "commandTest", args)
        End Sub
        Public Sub computeRoadPipes(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "computeRoadPipes", args)
        End Sub
        Public Sub computeRoadPipesAUTO(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "computeRoadPipesAUTO", args)
        End Sub
        Public Sub createVCE(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "createVCE", args)
        End Sub
        Public Sub deletealignanno(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "deletealignanno", args)
        End Sub
        Public Sub deletelabelsNOXData(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "deletelabelsNOXData", args)
        End Sub
        Public Sub deletepipeannotation(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "deletepipeannotation", args)
        End Sub
        Public Sub deletepipeing(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "deletepipeing", args)
        End Sub
        Public Sub deleteRoadAnno(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "deleteRoadAnno", args)
        End Sub
        Public Sub doalignmentmovedaupedate(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "doalignmentmovedaupedate", args)
        End Sub
        Public Sub drawADataString(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "drawADataString", args)
        End Sub
        Public Sub drawAModel(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "drawAModel", args)
        End Sub
        Public Sub drawARoad(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "drawARoad", args)
        End Sub
        Public Sub drawlignmentanno(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "drawlignmentanno", args)
        End Sub
        Public Sub drawOneRoad(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "drawOneRoad", args)
        End Sub
        Public Sub drawSections(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "drawSections", args)
        End Sub
        Public Sub drawTramTracksE(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "drawTramTracksE", args)
        End Sub
        Public Sub editChainageList(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "editChainageList", args)
        End Sub
        Public Sub editDTM_RightClick(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "editDTM_RightClick", args)
        End Sub
        Public Sub editDTMQuickSettings_RightCLick(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "editDTMQuickSettings_RightCLick", args)
        End Sub
        Public Sub editRoadRightClick_ActiveSettings(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "editRoadRightClick_ActiveSettings", args)
        End Sub
        Public Sub editRoadRightClick_Alignment(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "editRoadRightClick_Alignment", args)
        End Sub
        Public Sub editRoadRightClick_AutoKerbs(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "editRoadRightClick_AutoKerbs", args)
        End Sub
        Public Sub editRoadRightClick_autokerbscreate(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "editRoadRightClick_autokerbscreate", args)
        End Sub
        Public Sub editRoadRightClick_autoRoads(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "editRoadRightClick_autoRoads", args)
        End Sub
        Public Sub editRoadRightClick_Batters(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "editRoadRightClick_Batters", args)
        End Sub
        Public Sub editRoadRightClick_createAlignment(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "editRoadRightClick_createAlignment", args)
        End Sub
        Public Sub editRoadRightClick_createDTM(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "editRoadRightClick_createDTM", args)
        End Sub
        Public Sub editRoadRightClick_createRoadLayers(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "editRoadRightClick_createRoadLayers", args)
        End Sub
        Public Sub editRoadRightClick_DataEntryForm(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "editRoadRightClick_DataEntryForm", args)
        End Sub
        Public Sub editRoadRightClick_DataListSections(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "editRoadRightClick_DataListSections", args)
        End Sub
        Public Sub editRoadRightClick_dataPlotProfiles(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "editRoadRightClick_dataPlotProfiles", args)
        End Sub
        Public Sub editRoadRightClick_dataPlotSections(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "editRoadRightClick_dataPlotSections", args)
        End Sub
        Public Sub editRoadRightClick_dataSetOut(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "editRoadRightClick_dataSetOut", args)
        End Sub
        Public Sub editRoadRightClick_editTemplate(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "editRoadRightClick_editTemplate", args)
        End Sub
        Public Sub editRoadRightClick_InsertChainage(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "editRoadRightClick_InsertChainage", args)
        End Sub
        Public Sub editRoadRightClick_InsertChainageRange(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "editRoadRightClick_InsertChainageRange", args)
        End Sub
        Public Sub editRoadRightClick_magic(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "editRoadRightClick_magic", args)
        End Sub
        Public Sub editRoadRightClick_Templates(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "editRoadRightClick_Templates", args)
        End Sub
        Public Sub editRoadRightClick_VGE(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "editRoadRightClick_VGE", args)
        End Sub
        Public Sub editRoadRightClick_XsectView(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "editRoadRightClick_XsectView", args)
        End Sub
        Public Sub editsectionplotetc(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "editsectionplotetc", args)
        End Sub
        Public Sub fillgradingdict(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "fillgradingdict", args)
        End Sub
        Public Sub findVCLevel(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "findVCLevel", args)
        End Sub
        Public Sub finishplotting(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "finishplotting", args)
        End Sub
        Public Sub flicker(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "flicker", args)
        End Sub
        Public Sub getGradingGUID1(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "getGradingGUID1", args)
        End Sub
        Public Sub getGradingName1(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "getGradingName1", args)
        End Sub
        Public Sub getmegalist(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "getmegalist", args)
        End Sub
        Public Sub getOldPipeData(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "getOldPipeData", args)
        End Sub
        Public Sub getRoadData(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "getRoadData", args)
        End Sub
        Public Sub gradingguids(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "gradingguids", args)
        End Sub
        Public Sub gripeditalignment(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "gripeditalignment", args)
        End Sub
        Public Sub HecOverBankP(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "HecOverBankP", args)
        End Sub
        Public Sub HecReadP(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "HecReadP", args)
        End Sub
        Public Sub HecWriteP(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "HecWriteP", args)
        End Sub
        Public Sub initBELVETECExtraToggleDisplay(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "initBELVETECExtraToggleDisplay", args)
        End Sub
        Public Sub initCSD(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "initCSD", args)
        End Sub
        Public Sub initCSDToolspace(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "initCSDToolspace", args)
        End Sub
        Public Sub initStringerToolspace(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "initStringerToolspace", args)
        End Sub
        Public Sub ListKerbFile(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "ListKerbFile", args)
        End Sub
        Public Sub listTri(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "listTri", args)
        End Sub
        Public Sub mlDataCollection(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "mlDataCollection", args)
        End Sub
        Public Sub movenodes(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "movenodes", args)
        End Sub
        Public Sub passInPipes(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "passInPipes", args)
        End Sub
        Public Sub RandomRoadPlot(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "RandomRoadPlot", args)
        End Sub
        Public Sub RandomRoadPlotOne(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "RandomRoadPlotOne", args)
        End Sub
        Public Sub RandomVCPlot(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "RandomVCPlot", args)
        End Sub
        Public Sub recoverRoads(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "recoverRoads", args)
        End Sub
        Public Sub redrawCogoPoints(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "redrawCogoPoints", args)
        End Sub
        Public Sub refreshModelViewer(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "refreshModelViewer", args)
        End Sub
        Public Sub resetCurrentRoad(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "resetCurrentRoad", args)
        End Sub
        Public Sub returnRoadCodeAndOffsetE(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "returnRoadCodeAndOffsetE", args)
        End Sub
        Public Sub returnRoadLevelsE(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "returnRoadLevelsE", args)
        End Sub
        Public Sub returnXYZRoade(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "returnXYZRoade", args)
        End Sub
        Public Sub roadTrimmingFromCommandList0(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "roadTrimmingFromCommandList0", args)
        End Sub
        Public Sub screenDumper(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "screenDumper", args)
        End Sub
        Public Sub seeifthisworks(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "seeifthisworks", args)
        End Sub
        Public Sub SelectEntityToZoom(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "SelectEntityToZoom", args)
        End Sub
        Public Sub setAutoTextScaleSettings(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "setAutoTextScaleSettings", args)
        End Sub
        Public Sub setBELVETECDrawingScale(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "setBELVETECDrawingScale", args)
        End Sub
        Public Sub setPartialModele(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "setPartialModele", args)
        End Sub
        Public Sub setTrimAllE(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "setTrimAllE", args)
        End Sub
        Public Sub setTrimAllE1(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "setTrimAllE1", args)
        End Sub
        Public Sub setTrimByCodesE(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "setTrimByCodesE", args)
        End Sub
        Public Sub setTrimOneE(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "setTrimOneE", args)
        End Sub
        Public Sub setupCSDLayers(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "setupCSDLayers", args)
        End Sub
        Public Sub setUpProfilesForProfileManager(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "setUpProfilesForProfileManager", args)
        End Sub
        Public Sub someGeom(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "someGeom", args)
        End Sub
        Public Sub surfaceBuilt(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "surfaceBuilt", args)
        End Sub
        Public Sub tellStringerConnectDWGChange(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "tellStringerConnectDWGChange", args)
        End Sub
        Public Sub testMText(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "testMText", args)
        End Sub
        Public Sub testTableP(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "testTableP", args)
        End Sub
        Public Sub TrimRoads(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "TrimRoads", args)
        End Sub
        Public Sub trythis(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "trythis", args)
        End Sub
        Public Sub turnOffProfile(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "turnOffProfile", args)
        End Sub
        Public Sub updateContourLineSpec(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "updateContourLineSpec", args)
        End Sub
        Public Sub updateCSDLabels(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "updateCSDLabels", args)
        End Sub
        Public Sub updateEnquire(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "updateEnquire", args)
        End Sub
        Public Sub updateGripEditableAlignmentsInProject(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "updateGripEditableAlignmentsInProject", args)
        End Sub
        Public Sub updatelabelsNOXData(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "updatelabelsNOXData", args)
        End Sub
        Public Sub updatelabeltext(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "updatelabeltext", args)
        End Sub
        Public Sub updateSetOutText(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "updateSetOutText", args)
        End Sub
        Public Sub updatetriangles(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "updatetriangles", args)
        End Sub
        Public Sub updateXSectByLine(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "updateXSectByLine", args)
        End Sub
        Public Sub useBuildModel(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "useBuildModel", args)
        End Sub
        Public Sub volspeed(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "volspeed", args)
        End Sub
        Public Sub ZENRATORMoveFormsToMain(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "ZENRATORMoveFormsToMain", args)
        End Sub
        Public Sub ZoomExtends(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "ZoomExtends", args)
        End Sub
    End Class
End Namespace

Namespace ardDrainage
    Partial Public Class arduDrainageCommands
        Public Sub adjustlevels(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("drains", "adjustlevels", args)
        End Sub
        Public Sub arduV7acLayerListPipes(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("drains", "arduV7acLayerListPipes", args)
        End Sub
        Public Sub arduV7acLayerListPipesGlobal(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("drains", "arduV7acLayerListPipesGlobal", args)
        End Sub
        Public Sub arduV7acLayerListPipesLocal(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("drains", "arduV7acLayerListPipesLocal", args)
        End Sub
        Public Sub arduv7AddDataFoldersREAD(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("drains", "arduv7AddDataFoldersREAD", args)
        End Sub
        Public Sub arduV7ARR1987New(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("drains", "arduV7ARR1987New", args)
        End Sub
        Public Sub arduv7ArrangeNetworks(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("drains", "arduv7ArrangeNetworks", args)
        End Sub
        Public Sub arduV7AuditPositions(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("drains", "arduV7AuditPositions", args)
        End Sub
        Public Sub arduV7CheckCover(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("drains", "arduV7CheckCover", args)
        End Sub
        Public Sub arduV7CheckDeletedPits(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("drains", "arduV7CheckDeletedPits", args)
        End Sub
        Public Sub arduV7CheckGrade(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("drains", "arduV7CheckGrade", args)
        End Sub
        Public Sub arduV7ComputeClashes(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("drains", "arduV7ComputeClashes", args)
        End Sub
        Public Sub arduV7computeDrVols(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("drains", "arduV7computeDrVols", args)
        End Sub
        Public Sub arduV7CountHouseConnections(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("drains", "arduV7CountHouseConnections", args)
        End Sub
        Public Sub arduV7CreateDrainPipes(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("drains", "arduV7CreateDrainPipes", args)
        End Sub
        Public Sub arduV7CreateHouseConnection(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("drains", "arduV7CreateHouseConnection", args)
        End Sub
        Public Sub arduV7CreateServices(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("drains", "arduV7CreateServices", args)
        End Sub
        Public Sub arduV7CreateServicesByLayer(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("drains", "arduV7CreateServicesByLayer", args)
        End Sub
        Public Sub arduV7CreateServicesByPickAndEdit(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("drains", "arduV7CreateServicesByPickAndEdit", args)
        End Sub
        Public Sub arduV7CreateSewerPipes(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("drains", "arduV7CreateSewerPipes", args)
        End Sub
        Public Sub arduV7DeleteNormalBackFIll(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("drains", "arduV7DeleteNormalBackFIll", args)
        End Sub
        Public Sub arduV7DrainageDefaultsGLOBAL(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("drains", "arduV7DrainageDefaultsGLOBAL", args)
        End Sub
        Public Sub arduV7DrainageDefaultsMenu(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("drains", "arduV7DrainageDefaultsMenu", args)
        End Sub
        Public Sub arduV7DrainageDirect(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("drains", "arduV7DrainageDirect", args)
        End Sub
        Public Sub arduV7DrainageExportCSV(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("drains", "arduV7DrainageExportCSV", args)
        End Sub
        Public Sub arduV7DrainageImportCSV(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("drains", "arduV7DrainageImportCSV", args)
        End Sub
        Public Sub arduV7DrainageReports(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("drains", "arduV7DrainageReports", args)
        End Sub
        Public Sub arduV7DRAINC3DXMLTable(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("drains", "arduV7DRAINC3DXMLTable", args)
        End Sub
        Public Sub arduV7drainCreateRandomPits(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("drains", "arduV7drainCreateRandomPits", args)
        End Sub
        Public Sub arduV7drainDeleteBRANCH(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("drains", "arduV7drainDeleteBRANCH", args)
        End Sub
        Public Sub arduV7DrainDeleteNetwork(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("drains", "arduV7DrainDeleteNetwork", args)
        End Sub
        Public Sub arduV7DrainDeleteNetworkFORM(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("drains", "arduV7DrainDeleteNetworkFORM", args)
        End Sub
        Public Sub arduV7drainDeletePIPE(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("drains", "arduV7drainDeletePIPE", args)
        End Sub
        Public Sub arduV7drainDeletePit(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("drains", "arduV7drainDeletePit", args)
        End Sub
        Public Sub arduV7drainDeletePitREJOINPipes(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("drains", "arduV7drainDeletePitREJOINPipes", args)
        End Sub
        Public Sub arduV7DRAINdrawPipes(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("drains", "arduV7DRAINdrawPipes", args)
        End Sub
        Public Sub arduV7drainInsertPitOnPIPE(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("drains", "arduV7drainInsertPitOnPIPE", args)
        End Sub
        Public Sub arduV7drainMovePIPE(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("drains", "arduV7drainMovePIPE", args)
        End Sub
        Public Sub arduV7drainMovePit(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("drains", "arduV7drainMovePit", args)
        End Sub
        Public Sub arduV7drainMovePitOntoExistingPit(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("drains", "arduV7drainMovePitOntoExistingPit", args)
        End Sub
        Public Sub arduV7drainMovePits(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("drains", "arduV7drainMovePits", args)
        End Sub
        Public Sub arduV7DRAINPipesAsObjects(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("drains", "arduV7DRAINPipesAsObjects", args)
        End Sub
        Public Sub arduV7DrainPitAreas(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("drains", "arduV7DrainPitAreas", args)
        End Sub
        Public Sub arduV7drainPlotting(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("drains", "arduV7drainPlotting", args)
        End Sub
        Public Sub arduv7DrainPrintData(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("drains", "arduv7DrainPrintData", args)
        End Sub
        Public Sub arduv7DrainPrintDataMenuOption(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("drains", "arduv7DrainPrintDataMenuOption", args)
        End Sub
        Public Sub arduV7drainRedoData(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("drains", "arduV7drainRedoData", args)
        End Sub
        Public Sub arduv7DrainsCatchments(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("drains", "arduv7DrainsCatchments", args)
        End Sub
        Public Sub arduV7DrainSetFlowArrow(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("drains", "arduV7DrainSetFlowArrow", args)
        End Sub
        Public Sub arduV7drainUNDOData(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("drains", "arduV7drainUNDOData", args)
        End Sub
        Public Sub arduV7EditHouseConDetails(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("drains", "arduV7EditHouseConDetails", args)
        End Sub
        Public Sub arduv7EditHouseConInitialLevel(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("drains", "arduv7EditHouseConInitialLevel", args)
        End Sub
        Public Sub arduV7EditPipe(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("drains", "arduV7EditPipe", args)
        End Sub
        Public Sub arduV7EditPipeLabels(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("drains", "arduV7EditPipeLabels", args)
        End Sub
        Public Sub arduV7EditPit(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("drains", "arduV7EditPit", args)
        End Sub
        Public Sub arduV7EditPitLabelsMenu(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("drains", "arduV7EditPitLabelsMenu", args)
        End Sub
        Public Sub arduv7FixHouseConType(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("drains", "arduv7FixHouseConType", args)
        End Sub
        Public Sub arduV7HouseConnectionReport(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("drains", "arduV7HouseConnectionReport", args)
        End Sub
        Public Sub arduV7HouseConnectionTable(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("drains", "arduV7HouseConnectionTable", args)
        End Sub
        Public Sub arduV7HouseOffsetsInHouseConnections(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("drains", "arduV7HouseOffsetsInHouseConnections", args)
        End Sub
        Public Sub arduV7LabelHouseConnectionsWithLevels(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("drains", "arduV7LabelHouseConnectionsWithLevels", args)
        End Sub
        Public Sub arduV7LineNumberingSystem(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("drains", "arduV7LineNumberingSystem", args)
        End Sub
        Public Sub arduV7makePipeNetwork(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("drains", "arduV7makePipeNetwork", args)
        End Sub
        Public Sub arduv7MenuUndo(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("drains", "arduv7MenuUndo", args)
        End Sub
        Public Sub arduV7NetworkLabellingSettings(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("drains", "arduV7NetworkLabellingSettings", args)
        End Sub
        Public Sub arduV7NetworkLineNumberingSystem(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("drains", "arduV7NetworkLineNumberingSystem", args)
        End Sub
        Public Sub arduV7NetworkPipeBypass(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("drains", "arduV7NetworkPipeBypass", args)
        End Sub
        Public Sub arduV7NetworkRationalCalculations(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("drains", "arduV7NetworkRationalCalculations", args)
        End Sub
        Public Sub arduV7NoNetwork(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("drains", "arduV7NoNetwork", args)
        End Sub
        Public Sub arduv7NPPlotNewNetwork(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("drains", "arduv7NPPlotNewNetwork", args)
        End Sub
        Public Sub arduv7Overflows(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("drains", "arduv7Overflows", args)
        End Sub
        Public Sub arduV7PasteRFData(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("drains", "arduV7PasteRFData", args)
        End Sub
        Public Sub arduV7PipeLengthDepths(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("drains", "arduV7PipeLengthDepths", args)
        End Sub
        Public Sub arduv7PipePlanDrafting(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("drains", "arduv7PipePlanDrafting", args)
        End Sub
        Public Sub arduV7PipeVerticalGrading(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("drains", "arduV7PipeVerticalGrading", args)
        End Sub
        Public Sub arduV7PitLabellingStyles(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("drains", "arduV7PitLabellingStyles", args)
        End Sub
        Public Sub arduV7PlotItemCategories(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("drains", "arduV7PlotItemCategories", args)
        End Sub
        Public Sub arduV7PlotPlan(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("drains", "arduV7PlotPlan", args)
        End Sub
        Public Sub arduV7PlotPlanNew(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("drains", "arduV7PlotPlanNew", args)
        End Sub
        Public Sub arduV7PrintNetworks(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("drains", "arduV7PrintNetworks", args)
        End Sub
        Public Sub arduv7RandomHouseConLabel(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("drains", "arduv7RandomHouseConLabel", args)
        End Sub
        Public Sub arduv7RandomPipeLabels(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("drains", "arduv7RandomPipeLabels", args)
        End Sub
        Public Sub arduV7ReadFromDrains(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("drains", "arduV7ReadFromDrains", args)
        End Sub
        Public Sub arduV7ReadNewRFFiles(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("drains", "arduV7ReadNewRFFiles", args)
        End Sub
        Public Sub arduV7RecomputeAllProfiles(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("drains", "arduV7RecomputeAllProfiles", args)
        End Sub
        Public Sub arduV7ReDoHouseConnection(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("drains", "arduV7ReDoHouseConnection", args)
        End Sub
        Public Sub arduV7ReDoHouseConnectionLEVELS(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("drains", "arduV7ReDoHouseConnectionLEVELS", args)
        End Sub
        Public Sub arduV7ResetARDDrainage(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("drains", "arduV7ResetARDDrainage", args)
        End Sub
        Public Sub arduV7ResizePipes(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("drains", "arduV7ResizePipes", args)
        End Sub
        Public Sub arduV7RotatePITSymbol(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("drains", "arduV7RotatePITSymbol", args)
        End Sub
        Public Sub arduV7SetEditCurvedRadius(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("drains", "arduV7SetEditCurvedRadius", args)
        End Sub
        Public Sub arduv7SetSumpLevels(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("drains", "arduv7SetSumpLevels", args)
        End Sub
        Public Sub arduV7SewerDrawHouseLevels(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("drains", "arduV7SewerDrawHouseLevels", args)
        End Sub
        Public Sub arduV7SewerOffsetLots(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("drains", "arduV7SewerOffsetLots", args)
        End Sub
        Public Sub arduV7sewerpiteditor(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("drains", "arduV7sewerpiteditor", args)
        End Sub
        Public Sub arduV7SpecifyBypass(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("drains", "arduV7SpecifyBypass", args)
        End Sub
        Public Sub arduV7SpecifyDrainageInflows(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("drains", "arduV7SpecifyDrainageInflows", args)
        End Sub
        Public Sub arduV7specifyNormalBackfill(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("drains", "arduV7specifyNormalBackfill", args)
        End Sub
        Public Sub arduv7TestMSpace(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("drains", "arduv7TestMSpace", args)
        End Sub
        Public Sub arduV7TestRainfall(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("drains", "arduV7TestRainfall", args)
        End Sub
        Public Sub arduV7UpdateReports(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("drains", "arduV7UpdateReports", args)
        End Sub
        Public Sub arduv7USFlows(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("drains", "arduv7USFlows", args)
        End Sub
        Public Sub arduv7WaterClashes(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("drains", "arduv7WaterClashes", args)
        End Sub
        Public Sub arduV7WaterLevelReport(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("drains", "arduV7WaterLevelReport", args)
        End Sub
        Public Sub arduV7writeToDrainsNew(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("drains", "arduV7writeToDrainsNew", args)
        End Sub
        Public Sub arduV7WriteToPCDrainsNew(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("drains", "arduV7WriteToPCDrainsNew", args)
        End Sub
        Public Sub arduV7ZoomNetwork(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("drains", "arduV7ZoomNetwork", args)
        End Sub
        Public Sub arduV7ZoomPit(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("drains", "arduV7ZoomPit", args)
        End Sub
        Public Sub arduV7ZoomPitForm(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("drains", "arduV7ZoomPitForm", args)
        End Sub
        Public Sub BELVETECExportMultiNetwork(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("drains", "BELVETECExportMultiNetwork", args)
        End Sub
        Public Sub BELVETECExportNetwork(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("drains", "BELVETECExportNetwork", args)
        End Sub
        Public Sub BELVETECManageNetwork(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("drains", "BELVETECManageNetwork", args)
        End Sub
        Public Sub BELVETECNetworkExchangeSettings(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("drains", "BELVETECNetworkExchangeSettings", args)
        End Sub
        Public Sub BELVETECSyncNetworks(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("drains", "BELVETECSyncNetworks", args)
        End Sub
        Public Sub closePipeVGE(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("drains", "closePipeVGE", args)
        End Sub
        Public Sub copyDrData(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("drains", "copyDrData", args)
        End Sub
        Public Sub drainFillPipeCollection(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("drains", "drainFillPipeCollection", args)
        End Sub
        Public Sub passInPipes(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("drains", "passInPipes", args)
        End Sub
        Public Sub passInPipesStartUp(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("drains", "passInPipesStartUp", args)
        End Sub
        Public Sub passInRoads(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("drains", "passInRoads", args)
        End Sub
        Public Sub readSharedPipes(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("drains", "readSharedPipes", args)
        End Sub
        Public Sub redrawRandomHouseConLabels(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("drains", "redrawRandomHouseConLabels", args)
        End Sub
        Public Sub redrawRandomPipeLabels(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("drains", "redrawRandomPipeLabels", args)
        End Sub
        Public Sub undelete(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("drains", "undelete", args)
        End Sub
        Public Sub updatelabeltext(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("drains", "updatelabeltext", args)
        End Sub
    End Class
End Namespace
