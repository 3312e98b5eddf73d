' Registers a set of host commands for stringer attributes, survey strings and COGO points, each
' as a thin entry method that forwards to a member of roads. Most entry methods follow one order:
' call startUpChecks with four Boolean flags, an omitted fifth argument and a flag string, and
' stop when it returns False; then call setRoadReference; then call the matching roads method.
' Every entry method wraps its forwarding in a Try block whose handler passes the exception to
' debugPrintException, so a failure is reported rather than raised out of the command. The entry
' methods share no state here beyond roads and the helper routines they call.
Imports BrxMgd = Teigha.DatabaseServices
Imports System.Windows.Forms
Imports ardLibraries.modStandardRoutines
Imports Teigha.DatabaseServices
Imports Teigha.Runtime
Imports Teigha.Geometry
Imports Teigha.Colors
Imports RoadsDrainsCommunicator
Imports clsCommonRoutines
Imports System.Data.OleDb
Imports System.Xml.XPath
Imports System.Enum
Imports ardDrainage.clsDrainageConstants
Imports TermReplacer

Partial Public Class clsAutocadCommands

    ''' <summary>
    ''' Each CommandMethod attribute gives the name the user types at the command line. Here it
    ''' equals the method name, but the STT commands near the end show that the two can differ.
    ''' Renaming a method therefore does not rename its command.
    ''' </summary>
    <CommandMethod("arduv7AJEBStringerAttributesFieldValidator")>
    Public Sub arduv7AJEBStringerAttributesFieldValidator()
        ' A False return from startUpChecks ends the command at once, before setRoadReference runs
        ' and before roads is called. The commands from here through ProjectSettings pass the flag
        ' string "|CS" with only the fourth flag set.
        If startUpChecks(False, False, False, True, , "|CS") = False Then Exit Sub
        ' setRoadReference sits inside the Try, so an exception it raises goes to
        ' debugPrintException along with any exception from the roads call.
        Try
            setRoadReference()
            roads.arduv7AJEBStringerAttributesFieldValidator()
        Catch ex As Exception
            ' The handler only reports the exception and then lets the Sub return normally.
            ' Nothing is rethrown, so the host sees the command finish.
            debugPrintException(ex)
        End Try
    End Sub
    <CommandMethod("arduv7AJEBStringerAttributesSyncFromOD")>
    Public Sub arduv7AJEBStringerAttributesSyncFromOD()
        ' This uses the same gate and flag string as the validator command; only the forwarded
        ' roads method differs.
        If startUpChecks(False, False, False, True, , "|CS") = False Then Exit Sub
        Try
            setRoadReference()
            roads.arduv7AJEBStringerAttributesSyncFromOD()
        Catch ex As Exception
            debugPrintException(ex)
        End Try
    End Sub
    <CommandMethod("arduv7AJEBStringerAttributesSyncToOD")>
    Public Sub arduv7AJEBStringerAttributesSyncToOD()
        If startUpChecks(False, False, False, True, , "|CS") = False Then Exit Sub
        Try
            setRoadReference()
            roads.arduv7AJEBStringerAttributesSyncToOD()
        Catch ex As Exception
            debugPrintException(ex)
        End Try
    End Sub
    <CommandMethod("arduv7AJEBStringerAttributesProjectSettings")>
    Public Sub arduv7AJEBStringerAttributesProjectSettings()
        If startUpChecks(False, False, False, True, , "|CS") = False Then Exit Sub
        Try
            setRoadReference()
            roads.arduv7AJEBStringerAttributesProjectSettings()
        Catch ex As Exception
            debugPrintException(ex)
        End Try
    End Sub
    <CommandMethod("arduv7AJEBStringerSchemaEditor")>
    Public Sub arduv7AJEBStringerSchemaEditor()
        ' From the schema editor onward, most commands pass the longer flag string "|CRPS" instead
        ' of "|CS", while the Boolean flags stay the same.
        If startUpChecks(False, False, False, True, , "|CRPS") = False Then Exit Sub
        Try
            setRoadReference()
            roads.arduv7AJEBStringerSchemaEditor()
        Catch ex As Exception
            debugPrintException(ex)
        End Try
    End Sub
    <CommandMethod("arduv7AJEBImportCodePointsByAlignment")>
    Public Sub arduv7AJEBImportCodePointsByAlignment()
        If startUpChecks(False, False, False, True, , "|CRPS") = False Then Exit Sub
        Try
            setRoadReference()
            roads.arduv7AJEBImportCodePointsByAlignment()
        Catch ex As Exception
            debugPrintException(ex)
        End Try
    End Sub
    <CommandMethod("arduv7AJEBConvertCogoPoints")>
    Public Sub arduv7AJEBConvertCogoPoints()
        If startUpChecks(False, False, False, True, , "|CRPS") = False Then Exit Sub
        Try
            setRoadReference()
            ' The command name ends in ConvertCogoPoints, but the forwarded method is
            ' arduv7AJEBCogoPointConversion. Searching by the command name alone will not find the
            ' implementation.
            roads.arduv7AJEBCogoPointConversion()
        Catch ex As Exception
            debugPrintException(ex)
        End Try
    End Sub
    <CommandMethod("arduv7AJEBCOGOCodeSet")>
    Public Sub arduv7AJEBCOGOCodeSet()
        If startUpChecks(False, False, False, True, , "|CRPS") = False Then Exit Sub
        Try
            setRoadReference()
            roads.arduv7AJEBCOGOCodeSet()
        Catch ex As Exception
            debugPrintException(ex)
        End Try
    End Sub
    <CommandMethod("arduv7AJEBSurfaceToPointFile")>
    Public Sub arduv7AJEBSurfaceToPointFile()
        If startUpChecks(False, False, False, True, , "|CRPS") = False Then Exit Sub
        Try
            setRoadReference()
            roads.arduv7AJEBSurfaceToPointFile()
        Catch ex As Exception
            debugPrintException(ex)
        End Try
    End Sub
    ''' <summary>
    ''' This command name is all upper case and uses the flag string "|CRPSZ". The same string is
    ''' used by the subgrade editor's first check, CogoPointsByPoly and the line-curve calculator.
    ''' </summary>
    <CommandMethod("ARDUV7AJEBALIGNGRIPSETTINGS")>
    Public Sub ARDUV7AJEBALIGNGRIPSETTINGS()
        If startUpChecks(False, False, False, True, , "|CRPSZ") = False Then Exit Sub
        Try
            setRoadReference()
            roads.ARDUV7AJEBALIGNGRIPSETTINGS()
        Catch ex As Exception
            debugPrintException(ex)
        End Try
    End Sub
    <CommandMethod("arduv7AJEBCOGOPointQuadrantBearing")>
    Public Sub arduv7AJEBCOGOPointQuadrantBearing()
        ' Unlike the gated commands, this one does not test the Boolean from startUpChecks.
        ' setRoadReference and the roads call therefore run whatever the checks return. The third
        ' flag is True here, as in the other commands that pass "|CPR".
        startUpChecks(False, False, True, True, , "|CPR")
        Try
            setRoadReference()
            roads.arduv7AJEBCOGOPointQuadrantBearing()
        Catch ex As Exception
            debugPrintException(ex)
        End Try
    End Sub
    <CommandMethod("arduv7AJEBCOGOPointGroups")>
    Public Sub arduv7AJEBCOGOPointGroups()
        ' The fourth flag is False here, while the neighbouring "|CRPS" commands pass True. This
        ' is the only difference in the gate.
        If startUpChecks(False, False, False, False, , "|CRPS") = False Then Exit Sub
        Try
            setRoadReference()
            roads.arduv7AJEBCOGOPointGroups()
        Catch ex As Exception
            debugPrintException(ex)
        End Try
    End Sub
    <CommandMethod("arduv7AJEBCOGOFileImport")>
    Public Sub arduv7AJEBCOGOFileImport()
        If startUpChecks(False, False, False, True, , "|CRPS") = False Then Exit Sub
        Try
            setRoadReference()
            ' The command is named FileImport, but it forwards to arduv7AJEBCOGOPointImport.
            roads.arduv7AJEBCOGOPointImport()
        Catch ex As Exception
            debugPrintException(ex)
        End Try
    End Sub
    <CommandMethod("arduv7AJEBSurveyLineManager")>
    Public Sub arduv7AJEBSurveyLineManager()
        If startUpChecks(False, False, False, True, , "|CRPS") = False Then Exit Sub
        Try
            setRoadReference()
            roads.arduv7AJEBSurveyLineManager()
        Catch ex As Exception
            debugPrintException(ex)
        End Try
    End Sub
    <CommandMethod("arduv7AJEBComputeSurveyStrings")>
    Public Sub arduv7AJEBComputeSurveyStrings()
        ' Computing survey strings is gated with the fourth flag False, unlike the survey line
        ' manager just above it.
        If startUpChecks(False, False, False, False, , "|CRPS") = False Then Exit Sub
        Try
            setRoadReference()
            roads.arduv7AJEBComputeSurveyStrings()
        Catch ex As Exception
            debugPrintException(ex)
        End Try
    End Sub
    <CommandMethod("arduv7AJEBStringerAttributesSyncFromPropertySet")>
    Public Sub arduv7AJEBStringerAttributesSyncFromPropertySet()
        ' The property-set sync pair returns to the "|CS" gate used by the object-data sync
        ' commands at the top.
        If startUpChecks(False, False, False, True, , "|CS") = False Then Exit Sub
        Try
            setRoadReference()
            roads.arduv7AJEBStringerAttributesSyncFromPropertySet()
        Catch ex As Exception
            debugPrintException(ex)
        End Try
    End Sub
    <CommandMethod("arduv7AJEBStringerAttributesSyncToPropertySet")>
    Public Sub arduv7AJEBStringerAttributesSyncToPropertySet()
        If startUpChecks(False, False, False, True, , "|CS") = False Then Exit Sub
        Try
            setRoadReference()
            roads.arduv7AJEBStringerAttributesSyncToPropertySet()
        Catch ex As Exception
            debugPrintException(ex)
        End Try
    End Sub
    <CommandMethod("arduv7AJEBStringerAttributesSyncToCogoProperties")>
    Public Sub arduv7AJEBStringerAttributesSyncToCogoProperties()
        ' From here, the "|CS" commands pass all four flags as False. This differs from the "|CS"
        ' commands earlier, which set the fourth flag.
        If startUpChecks(False, False, False, False, , "|CS") = False Then Exit Sub
        Try
            setRoadReference()
            roads.arduv7AJEBStringerAttributesSyncToCogoProperties()
        Catch ex As Exception
            debugPrintException(ex)
        End Try
    End Sub
    <CommandMethod("arduv7AJEBStringerAttributesCogoPointOM")>
    Public Sub arduv7AJEBStringerAttributesCogoPointOM()
        If startUpChecks(False, False, False, False, , "|CS") = False Then Exit Sub
        Try
            setRoadReference()
            roads.arduv7AJEBStringerAttributesCogoPointOM()
        Catch ex As Exception
            debugPrintException(ex)
        End Try
    End Sub
    <CommandMethod("arduv7AJEBStringerAttributesSurveyStringOM")>
    Public Sub arduv7AJEBStringerAttributesSurveyStringOM()
        If startUpChecks(False, False, False, False, , "|CS") = False Then Exit Sub
        Try
            setRoadReference()
            roads.arduv7AJEBStringerAttributesSurveyStringOM()
        Catch ex As Exception
            debugPrintException(ex)
        End Try
    End Sub
    <CommandMethod("arduv7AJEBSubgradeVariationsEditor")>
    Public Sub arduv7AJEBSubgradeVariationsEditor()
        If startUpChecks(False, False, False, False, , "|CRPSZ") = False Then Exit Sub

        startUpChecks(False, False, False, True, , "|CPR")
        Try
            setRoadReference()
            roads.arduv7AJEBSubgradeVariationsEditor()
        Catch ex As Exception
            debugPrintException(ex)
        End Try
    End Sub
    <CommandMethod("arduv7AJEBSiteworksStrings")>
    Public Sub arduv7AJEBSiteworksStrings()
        ' "|S" is the shortest flag string used in this file, and only this command uses it.
        If startUpChecks(False, False, False, True, , "|S") = False Then Exit Sub
        Try
            setRoadReference()
            roads.arduv7AJEBSiteworksStrings()
        Catch ex As Exception
            debugPrintException(ex)
        End Try
    End Sub
    <CommandMethod("arduv7AJEBCOGOFileFormats")>
    Public Sub arduv7AJEBCOGOFileFormats()
        If startUpChecks(False, False, False, True, , "|CRPS") = False Then Exit Sub
        Try
            setRoadReference()
            ' The command is named FileFormats, but the forwarded method is
            ' arduv7AJEBCOGOFileFormatEditor.
            roads.arduv7AJEBCOGOFileFormatEditor()
        Catch ex As Exception
            debugPrintException(ex)
        End Try
    End Sub

    <CommandMethod("arduv7AJEBCOGOPointStyleEditor")>
    Public Sub arduv7AJEBCOGOPointStyleEditor()
        If startUpChecks(False, False, False, True, , "|CRPS") = False Then Exit Sub
        Try
            setRoadReference()
            ' The command is named PointStyleEditor, but it forwards to arduv7AJEBCOGOPointEditor.
            roads.arduv7AJEBCOGOPointEditor()
        Catch ex As Exception
            debugPrintException(ex)
        End Try
    End Sub

    <CommandMethod("arduv7AJEBCogoPointsByPoly")>
    Public Sub arduv7AJEBCogoPointsByPoly()
        If startUpChecks(False, False, False, True, , "|CRPSZ") = False Then Exit Sub
        Try
            ' setPipeReference is called here instead of setRoadReference, yet the work still goes
            ' to roads. A change to either setup routine therefore affects this command
            ' differently from its neighbours.
            setPipeReference()
            roads.arduv7AJEBCogoPointsByPoly()
        Catch ex As Exception
            debugPrintException(ex)
        End Try
    End Sub

    <CommandMethod("arduv7AJEBUpdatePointAttributes")>
    Public Sub arduv7AJEBUpdatePointAttributes()
        ' No startUpChecks call and no reference setup run before this call. roads is used in
        ' whatever state earlier code left it, and any failure is only reported.
        Try
            roads.arduv7AJEBUpdatePointAttributes()
        Catch ex As Exception
            debugPrintException(ex)
        End Try
    End Sub
    <CommandMethod("arduv7AJEBInitOverrules")>
    Public Sub arduv7AJEBInitOverrules()
        Try
            ' Like the attribute update command above, this has no gate and no setup. The overrule
            ' initialisation depends entirely on the current state of roads.
            roads.AJEBInitOverrules()
        Catch ex As Exception
            debugPrintException(ex)
        End Try
    End Sub
    <CommandMethod("arduv7AJEBCodeSetConverter")>
    Public Sub arduv7AJEBCodeSetConverter()
        If startUpChecks(False, False, False, True, , "|CRPS") = False Then Exit Sub
        Try
            setRoadReference()
            roads.arduv7AJEBCodeSetConverter()
        Catch ex As Exception
            debugPrintException(ex)
        End Try
    End Sub

    <CommandMethod("arduv7AJEBInitCOGOPoints")>
    Public Sub arduv7AJEBInitCOGOPoints()
        ' The result of startUpChecks is not tested, so the COGO point initialisation always
        ' reaches setRoadReference and roads.
        startUpChecks(False, False, True, True, , "|CPR")
        Try
            setRoadReference()
            roads.AJEBInitCogoPoints()
        Catch ex As Exception
            debugPrintException(ex)
        End Try
    End Sub

    <CommandMethod("arduv7AJEBLineCurveCalculator")>
    Public Sub arduv7AJEBLineCurveCalculator()
        If startUpChecks(False, False, False, True, , "|CRPSZ") = False Then Exit Sub
        Try
            setRoadReference()
            roads.AJEBLineCurveCalculator()
        Catch ex As Exception
            debugPrintException(ex)
        End Try
    End Sub

    <CommandMethod("arduv7AJEBSyncC3DPGToCSDPG")>
    Public Sub arduv7AJEBSyncC3DPGToCSDPG()
        If startUpChecks(False, False, False, True, , "|CRPS") = False Then Exit Sub
        Try
            setRoadReference()
            ' The command name ends in CSDPG, while the forwarded method ends in CSD.
            roads.AJEBSyncC3DPGToCSD()
        Catch ex As Exception
            debugPrintException(ex)
        End Try
    End Sub

    <CommandMethod("AJEBCivilToolspace")>
    Public Sub AJEBCivilToolspace()
        ' All four flags are True here, and the result is not tested. setPipeReference then runs
        ' before the roads call, as in CogoPointsByPoly.
        startUpChecks(True, True, True, True, , "|CPR")
        Try
            setPipeReference()
            roads.AJEBCivilToolspace()
        Catch ex As Exception
            debugPrintException(ex)
        End Try

    End Sub

    <CommandMethod("arduv7AJEBStringerAttributesEditSurveyString")>
    Public Sub arduv7AJEBStringerAttributesEditSurveyString()
        If startUpChecks(False, False, False, False, , "|CS") = False Then Exit Sub
        Try
            setRoadReference()
            ' The literal "-9999" is the only argument. It is not derived from any input here. The
            ' edit-COGO-point command and the STT commands pass the same literal.
            roads.arduv7AJEBStringerAttributesEditSurveyString("-9999")
        Catch ex As Exception
            debugPrintException(ex)
        End Try
    End Sub

    <CommandMethod("arduv7AJEBStringerAttributesTableViewer")>
    Public Sub arduv7AJEBStringerAttributesTableViewer()
        If startUpChecks(False, False, False, False, , "|CS") = False Then Exit Sub
        Try
            setRoadReference()
            ' The table viewer, setup and export commands all share the "|CS" gate with every flag
            ' False, and they differ only in the roads method they call.
            roads.arduv7AJEBStringerAttributesTableViewer()
        Catch ex As Exception
            debugPrintException(ex)
        End Try
    End Sub

    <CommandMethod("arduv7AJEBStringerAttributesSetupTables")>
    Public Sub arduv7AJEBStringerAttributesSetupTables()
        If startUpChecks(False, False, False, False, , "|CS") = False Then Exit Sub
        Try
            setRoadReference()
            roads.arduv7AJEBStringerAttributesSetupTables()
        Catch ex As Exception
            debugPrintException(ex)
        End Try
    End Sub
    <CommandMethod("arduv7AJEBStringerAttributesExportSHP")>
    Public Sub arduv7AJEBStringerAttributesExportSHP()
        If startUpChecks(False, False, False, False, , "|CS") = False Then Exit Sub
        Try
            setRoadReference()
            roads.arduv7AJEBStringerAttributesExportSHP()
        Catch ex As Exception
            debugPrintException(ex)
        End Try
    End Sub

    <CommandMethod("arduv7AJEBStringerAttributesSetupSurveyStrings")>
    Public Sub arduv7AJEBStringerAttributesSetupSurveyStrings()
        If startUpChecks(False, False, False, False, , "|CS") = False Then Exit Sub
        Try
            setRoadReference()
            roads.arduv7AJEBStringerAttributesSetupSurveyStrings()
        Catch ex As Exception
            debugPrintException(ex)
        End Try

    End Sub
    <CommandMethod("arduv7AJEBStringerAttributesEditCogoPoint")>
    Public Sub arduv7AJEBStringerAttributesEditCogoPoint()
        If startUpChecks(False, False, False, False, , "|CS") = False Then Exit Sub
        Try
            setRoadReference()
            ' The same "-9999" literal is passed as the edit-survey-string command passes it, so
            ' both editors receive identical input from their command entry.
            roads.arduv7AJEBStringerAttributesEditCogoPoint("-9999")
        Catch ex As Exception
            debugPrintException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' The user types STTD; the method name AJEBCOGOPointDeleteSegment is not a command. The four
    ''' STT commands after it follow the same pattern of a short command name and a "-9999"
    ''' argument.
    ''' </summary>
    <CommandMethod("STTD")>
    Public Sub AJEBCOGOPointDeleteSegment()

        If startUpChecks(False, False, False, False, , "|CRPS") = False Then Exit Sub
        Try
            setRoadReference()
            roads.AJEBCOGOPointDeleteSegment("-9999")
        Catch ex As Exception
            debugPrintException(ex)
        End Try
    End Sub

    <CommandMethod("STTS")>
    Public Sub AJEBCOGOPointOrderAI()

        ' STTS and STTO use the "|CRPS" gate with all flags False and stop when startUpChecks
        ' returns False.
        If startUpChecks(False, False, False, False, , "|CRPS") = False Then Exit Sub
        Try
            setRoadReference()
            roads.AJEBCOGOPointOrderAI("-9999")
        Catch ex As Exception
            debugPrintException(ex)
        End Try
    End Sub

    <CommandMethod("STTO")>
    Public Sub AJEBCOGOPointOrderDistanceToNext()

        If startUpChecks(False, False, False, False, , "|CRPS") = False Then Exit Sub
        Try
            setRoadReference()
            roads.AJEBCOGOPointOrderDistanceToNext("-9999")
        Catch ex As Exception
            debugPrintException(ex)
        End Try
    End Sub

    <CommandMethod("STTP")>
    Public Sub AJEBCOGOPointRemoveParam()

        ' STTP and STTX, the next command, do not test the startUpChecks result. They pass the
        ' third and fourth flags as True with "|CPR", and they always continue to
        ' setRoadReference.
        startUpChecks(False, False, True, True, , "|CPR")
        Try
            setRoadReference()
            roads.AJEBCOGOPointRemoveParam("-9999")
        Catch ex As Exception
            debugPrintException(ex)
        End Try
    End Sub

    <CommandMethod("STTX")>
    Public Sub AJEBCOGOPointSurfaceExclude()

        startUpChecks(False, False, True, True, , "|CPR")
        Try
            setRoadReference()
            ' As in every command here, an exception from the surface-exclude call is passed to
            ' debugPrintException and is not rethrown.
            roads.AJEBCOGOPointSurfaceExclude("-9999")
        Catch ex As Exception
            debugPrintException(ex)
        End Try
    End Sub

End Class
