' Stand-in for the road and drainage engines: each member writes one line naming itself and its
' arguments to the command line and returns. Members that return a value are in EngineValues.vb.

Namespace VbMgdAcad2
    Partial Public Class arduCommands
        Public Sub addstringsToSurface(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "addstringsToSurface", args)
        End Sub
        Public Sub AJEBInitOverrules(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "AJEBInitOverrules", args)
        End Sub
        Public Sub AJEBLaunchCorridorEZWorkspaceFromStartUp(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "AJEBLaunchCorridorEZWorkspaceFromStartUp", args)
        End Sub
        Public Sub arduv7AddDataFoldersREAD(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7AddDataFoldersREAD", args)
        End Sub
        Public Sub arduv7AJEBAExportPointGroup(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7AJEBAExportPointGroup", args)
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
        Public Sub arduv7BELVETECBestFitAlignment(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7BELVETECBestFitAlignment", args)
        End Sub
        Public Sub arduv7BELVETECCloneProfile(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7BELVETECCloneProfile", args)
        End Sub
        Public Sub arduv7BELVETECCogoPointInquiry(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7BELVETECCogoPointInquiry", args)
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
        Public Sub arduv7BELVETECPointTransformation(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7BELVETECPointTransformation", args)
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
        Public Sub arduv7BELVETECSurveyStringSet(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7BELVETECSurveyStringSet", args)
        End Sub
        Public Sub arduv7BELVETECTraverseEditor(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7BELVETECTraverseEditor", args)
        End Sub
        Public Sub arduv7BELVETECUpdateWaterDrop(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7BELVETECUpdateWaterDrop", args)
        End Sub
        Public Sub arduv7BELVETECWaterDrop(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7BELVETECWaterDrop", args)
        End Sub
        Public Sub arduv7ChangeAlignmentName(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7ChangeAlignmentName", args)
        End Sub
        Public Sub arduv7CreateRiverProfile(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7CreateRiverProfile", args)
        End Sub
        Public Sub ARDUV7NPEpaPUMPS(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "ARDUV7NPEpaPUMPS", args)
        End Sub
        Public Sub ARDUV7NPEpaTanks(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "ARDUV7NPEpaTanks", args)
        End Sub
        Public Sub arduv7TestStationOffset(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "arduv7TestStationOffset", args)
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
        Public Sub gripeditalignment(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "gripeditalignment", args)
        End Sub
        Public Sub HecOverBankP(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "HecOverBankP", args)
        End Sub
        Public Sub HecReadP(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "HecReadP", args)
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
        Public Sub redrawCogoPoints(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "redrawCogoPoints", args)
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
        Public Sub surfaceBuilt(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "surfaceBuilt", args)
        End Sub
        Public Sub tellStringerConnectDWGChange(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "tellStringerConnectDWGChange", args)
        End Sub
        Public Sub testMText(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "testMText", args)
        End Sub
        Public Sub TrimRoads(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "TrimRoads", args)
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
        Public Sub ZENRATORMoveFormsToMain(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("roads", "ZENRATORMoveFormsToMain", args)
        End Sub
    End Class
End Namespace

Namespace ardDrainage
    Partial Public Class arduDrainageCommands
        Public Sub arduv7AddDataFoldersREAD(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("drains", "arduv7AddDataFoldersREAD", args)
        End Sub
        Public Sub arduV7ARR1987New(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("drains", "arduV7ARR1987New", args)
        End Sub
        Public Sub arduv7ArrangeNetworks(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("drains", "arduv7ArrangeNetworks", args)
        End Sub
        Public Sub arduV7CheckDeletedPits(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("drains", "arduV7CheckDeletedPits", args)
        End Sub
        Public Sub arduV7ComputeClashes(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("drains", "arduV7ComputeClashes", args)
        End Sub
        Public Sub arduV7computeDrVols(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("drains", "arduV7computeDrVols", args)
        End Sub
        Public Sub arduV7CreateServicesByPickAndEdit(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("drains", "arduV7CreateServicesByPickAndEdit", args)
        End Sub
        Public Sub arduV7DeleteNormalBackFIll(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("drains", "arduV7DeleteNormalBackFIll", args)
        End Sub
        Public Sub arduV7DrainageExportCSV(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("drains", "arduV7DrainageExportCSV", args)
        End Sub
        Public Sub arduV7DRAINdrawPipes(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("drains", "arduV7DRAINdrawPipes", args)
        End Sub
        Public Sub arduV7drainMovePitOntoExistingPit(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("drains", "arduV7drainMovePitOntoExistingPit", args)
        End Sub
        Public Sub arduV7EditHouseConDetails(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("drains", "arduV7EditHouseConDetails", args)
        End Sub
        Public Sub arduV7EditPipe(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("drains", "arduV7EditPipe", args)
        End Sub
        Public Sub arduV7EditPipeLabels(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("drains", "arduV7EditPipeLabels", args)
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
        Public Sub arduV7NetworkLabellingSettings(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("drains", "arduV7NetworkLabellingSettings", args)
        End Sub
        Public Sub arduV7NetworkLineNumberingSystem(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("drains", "arduV7NetworkLineNumberingSystem", args)
        End Sub
        Public Sub arduV7NetworkPipeBypass(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("drains", "arduV7NetworkPipeBypass", args)
        End Sub
        Public Sub arduV7NoNetwork(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("drains", "arduV7NoNetwork", args)
        End Sub
        Public Sub arduv7Overflows(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("drains", "arduv7Overflows", args)
        End Sub
        Public Sub arduv7PipePlanDrafting(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("drains", "arduv7PipePlanDrafting", args)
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
        Public Sub arduV7ReadFromDrains(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("drains", "arduV7ReadFromDrains", args)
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
        Public Sub arduV7UpdateReports(ParamArray args As Object())
            VbMgdAcad2.Engine.Say("drains", "arduV7UpdateReports", args)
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
