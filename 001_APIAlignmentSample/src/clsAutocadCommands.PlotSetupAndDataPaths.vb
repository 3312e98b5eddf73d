' Registers BricsCAD command entry points that mostly hand their work to roads, plus one sample
' command that freezes layers inside the viewports of a layout. Nearly every command follows one
' pattern: startUpChecks and checkCommand can end it early, setPipeReference is called, and the
' work goes to the same-named method on roads with Nothing as its argument. Exceptions from that
' hand-off are caught and passed to debugPrintException, an ArgumentOutOfRangeException also
' raising an Initialisation Error message box, and clsACW.ontop runs afterwards in either case.
' testLayoutLayerFreeze instead edits the drawing directly: under a document lock and one
' transaction it gathers matching layer ids, finds the viewports of a named layout and freezes
' those layers in them. Option Compare Text makes every = comparison between strings in this file
' case-insensitive.
Option Compare Text
Option Strict Off
Imports devDept.Eyeshot.Translators
Imports devDept.Geometry
Imports devDept.Graphics
Imports Bricscad.ApplicationServices
Imports Bricscad.EditorInput
Imports Teigha.Runtime
Imports Teigha.DatabaseServices
Imports Teigha.Geometry

Imports devDept.CoordinateSystems

Imports ardLibraries.clsIO
Imports ardLibraries.clsSharedUtilities
Imports ardLibraries.clsMessageOptions

Partial Public Class clsAutocadCommands

    ''' <summary>
    ''' Shows the wrapper pattern used by every command below except testLayoutLayerFreeze: each
    ''' gate can stop the command before roads is touched, and errors from the delegated work are
    ''' caught here rather than raised to the host.
    ''' </summary>
    <CommandMethod("arduv7ChangeAlignmentName")> Public Sub arduv7ChangeAlignmentName()
        Dim st As New startUpResult
        ' The argument set (False, False, False, True) with a string containing Z is shared only
        ' with arduv7EditDefaultsGlobalNew and arduv7SetUpDefaults; what each flag means is
        ' decided inside startUpChecks.
        If Not startUpChecks(False, False, False, True, st, "|CRPSZ") Then Exit Sub
        ' A True result ends the command quietly before setPipeReference, so ontop is not called
        ' on this path either.
        If ardLibraries.modStandardRoutines.checkCommand("arduv7ChangeAlignmentName") = True Then Exit Sub
        Try
            ' setPipeReference is called before every hand-off to roads, so whatever it sets up is
            ' in place when the roads method runs.
            setPipeReference()
            ' Unlike the other wrappers, this call passes two empty strings after Nothing.
            roads.arduv7ChangeAlignmentName(Nothing, "", "")
        Catch ex As ArgumentOutOfRangeException
            ' Only an ArgumentOutOfRangeException reaches the user, as an Initialisation Error
            ' box; because it is caught first, the general handler below never sees it.
            MsgBox("Initialisation Error", vbOKOnly, "Civil Site Design")
            ardLibraries.modStandardRoutines.debugPrintException(ex)
        Catch ex As Exception
            ' Any other exception is only logged, so the command ends with no visible message.
            ardLibraries.modStandardRoutines.debugPrintException(ex)
        End Try
        ' Runs after the Try block whether the roads call finished or an exception was caught.
        ardLibraries.clsACW.ontop()
    End Sub

#Region "fudging a freeze in layout space"

    '    achieve result via AutoCAD Officical Developers Guide.Net - 22.6.4 Viewport-Specific Layer Properties 
    '    -------------------------------------------------------------------------------------------------------
    '    The fourth step enumerates the layers and checks their names. If the name is one that should be frozen, the layer ID is added to the collection.
    '    At the end of the loop, we have collected all layer IDs we want to freeze, and we have opened the viewport object to allow the addition of the 
    '    "freeze layer in viewport" overrides to the viewport.
    '    Looking at the viwport class there is a method FreezeLayerInViewports(IDCollection)
    '    This works as any other autocad method

    <Teigha.Runtime.CommandMethodAttribute("testLayoutLayerFreeze")>
    Sub testLayoutLayerFreeze()

        Dim db As Database

        ' Works on whichever drawing is active when the command is run; its Database and Editor
        ' are read once and reused below.
        Dim acDoc As Document = Bricscad.ApplicationServices.Application.DocumentManager.MdiActiveDocument
        db = acDoc.Database
        Dim ed As Editor = acDoc.Editor

        ' the listOfLayoutIdsToFreeze is the parameter I'm going to pass to the FreezeLayersInViewport.
        ' the effect is as if an object of type ObjectIdCollection but collection is empty until we add layer ids
        Dim listOfLayoutLayerIdsToFreeze As New Teigha.DatabaseServices.ObjectIdCollection()
        ' Names of layers to freeze; several names may be added, and each layer record is tested
        ' against every name until one matches.
        Dim listOfLayersToFreeze As New Generic.List(Of String)

        'select the layers we want to freeze in viewports
        listOfLayersToFreeze.Add("red") ' this demonstrates blanking a whole layer from plot

        ' Only the layout with exactly this name is processed; the name is fixed in code, not
        ' asked for.
        Dim nameOfLayouttoproess As String = "CSDLayout"

        ' The lock is held for the whole transaction and released when this outer Using ends,
        ' after the transaction has been disposed.
        Using Bricscad.ApplicationServices.Application.DocumentManager.MdiActiveDocument.LockDocument()
            Using acTrans As Transaction = db.TransactionManager.StartTransaction()
                ' The layer table is only read; enumerating it yields the ObjectId of each layer
                ' record.
                Dim acLyrTbl2 As LayerTable = TryCast(acTrans.GetObject(db.LayerTableId, OpenMode.ForRead), LayerTable)

                For Each oid As ObjectId In acLyrTbl2  ' this is loop running through all layers to get ids
                    ' Each layer record is opened so its Name can be compared.
                    Dim acLyrTblRec2 As LayerTableRecord = TryCast(acTrans.GetObject(oid, OpenMode.ForWrite), LayerTableRecord)
                    For Each layerToFeeze As String In listOfLayersToFreeze
                        ' With Option Compare Text this = ignores case, so a layer named " Red "
                        ' is trimmed and upper-cased to "RED" and still matches "red".
                        If Trim(UCase(acLyrTblRec2.Name)) = layerToFeeze Then
                            listOfLayoutLayerIdsToFreeze.Add(oid)
                            ' Leaves only the inner name loop, so a layer id is added at most once
                            ' even if the name list holds duplicates.
                            Exit For
                        End If
                    Next ' for each string in list
                Next ' for each oid in layer table

                ' fetch a collection of the viewportids
                Dim activeLayoutManager As LayoutManager = LayoutManager.Current ' gets the memory version of current layout
                ' The layout is found by name through the current LayoutManager and opened
                ' read-only; its BlockTableRecordId is what getViewports searches.
                Dim targetLayout As Layout = TryCast(acTrans.GetObject(activeLayoutManager.GetLayoutId(nameOfLayouttoproess), OpenMode.ForRead), Layout)
                ' this gets this layout as a database extry
                Dim layoutBTRdId As ObjectId = targetLayout.BlockTableRecordId
                ' this gets the id of the BTR for this layout - changes for switching layout spaces
                Dim viewportIdCollection As ObjectIdCollection = ardLibraries.clsACW.getViewports(db, layoutBTRdId, acTrans)

                ' Freeze layers based on name in viewports
                Dim s As Boolean = False
                ' The loop starts at index 1, so the item at index 0 is left unchanged; with fewer
                ' than two ids in the collection the body never runs.
                For w As Integer = 1 To viewportIdCollection.Count - 1
                    ' at this point I have a list of ids of vieport objects
                    ' each is a viewport
                    Dim vp As Viewport = TryCast(acTrans.GetObject(viewportIdCollection.Item(w), OpenMode.ForWrite), Viewport)
                    ' FreezeLayersInViewport takes an enumerator over the collected layer ids; if
                    ' no layer matched, the enumerator is empty and nothing is frozen in this
                    ' viewport.
                    vp.FreezeLayersInViewport(listOfLayoutLayerIdsToFreeze.GetEnumerator())  ' the list of layer ids is passed as an enumerator

                    s = False
                    vp.Dispose()

                    If s Then
                        Exit For
                    End If

                Next w
                ' Regen redraws the display so the frozen layers vanish from the affected
                ' viewports on screen.
                acDoc.Editor.Regen()

                activeLayoutManager.Dispose()
                ' Commit makes the viewport changes permanent; leaving the Using without it would
                ' abort them when the transaction is disposed.
                acTrans.Commit()

            End Using
        End Using

    End Sub
#End Region


    <CommandMethod("arduv7acLayerList")> Public Sub arduv7acLayerList()
        Dim st As New startUpResult
        ' Same gate as arduv7CopyLabelStyles and arduv7SetPlotItemsGlobal: the fourth flag set and
        ' the string |CRPS.
        If Not startUpChecks(False, False, False, True, st, "|CRPS") Then Exit Sub
        If ardLibraries.modStandardRoutines.checkCommand("arduv7acLayerList") = True Then Exit Sub
        Try
            setPipeReference()
            roads.arduv7acLayerList(Nothing)
        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", vbOKOnly, "Civil Site Design")
            ardLibraries.modStandardRoutines.debugPrintException(ex)
        Catch ex As Exception
            ardLibraries.modStandardRoutines.debugPrintException(ex)
        End Try
        ardLibraries.clsACW.ontop()

    End Sub

    <CommandMethod("arduv7SelectSymbolsforXsectPlotting")> Public Sub arduv7SelectSymbolsforXsectPlotting()
        ' Here st starts as startUpResult.success, whereas the wrappers using the fourth flag
        ' create it with New; it is handed to startUpChecks either way.
        Dim st As startUpResult = startUpResult.success
        ' (True, True, False, False) with |CPR is the most common gate in this file, used by every
        ' wrapper that starts st as success except the two path commands.
        If Not startUpChecks(True, True, False, False, st, "|CPR") Then Exit Sub
        If ardLibraries.modStandardRoutines.checkCommand("arduv7SelectSymbolsforXsectPlotting") = True Then Exit Sub
        Try
            setPipeReference()
            roads.arduv7SelectSymbolsforXsectPlotting(Nothing)
        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", vbOKOnly, "Civil Site Design")
            ardLibraries.modStandardRoutines.debugPrintException(ex)
        Catch ex As Exception
            ardLibraries.modStandardRoutines.debugPrintException(ex)
        End Try
        ardLibraries.clsACW.ontop()
    End Sub

    ''' <summary>
    ''' Uses the same gate as arduv7SelectSymbolsforXsectPlotting above, so the same start-up
    ''' conditions must hold before roads.arduv7ExtendProfilePlot runs.
    ''' </summary>
    <CommandMethod("arduv7ExtendProfilePlot")> Public Sub arduv7ExtendProfilePlot()
        Dim st As startUpResult = startUpResult.success
        If Not startUpChecks(True, True, False, False, st, "|CPR") Then Exit Sub
        If ardLibraries.modStandardRoutines.checkCommand("arduv7ExtendProfilePlot") = True Then Exit Sub
        Try
            setPipeReference()
            roads.arduv7ExtendProfilePlot(Nothing)
        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", vbOKOnly, "Civil Site Design")
            ardLibraries.modStandardRoutines.debugPrintException(ex)
        Catch ex As Exception
            ardLibraries.modStandardRoutines.debugPrintException(ex)
        End Try
        ardLibraries.clsACW.ontop()
    End Sub

    ''' <summary>
    ''' The registered command name ends in NEW while the method name ends in New; VB identifiers
    ''' ignore case, so the roads call below binds to the same member either way.
    ''' </summary>
    <CommandMethod("arduv7EditDefaultsGlobalNEW")> Public Sub arduv7EditDefaultsGlobalNew()
        Dim st As New startUpResult
        If Not startUpChecks(False, False, False, True, st, "|CRPSZ") Then Exit Sub
        ' checkCommand receives the registered command name as spelt in the attribute, not the
        ' method name.
        If ardLibraries.modStandardRoutines.checkCommand("arduv7EditDefaultsGlobalNEW") = True Then Exit Sub
        Try
            setPipeReference()
            roads.arduv7EditDefaultsGlobalNEW(Nothing)
        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", vbOKOnly, "Civil Site Design")
            ardLibraries.modStandardRoutines.debugPrintException(ex)
        Catch ex As Exception
            ardLibraries.modStandardRoutines.debugPrintException(ex)
        End Try
        ardLibraries.clsACW.ontop()
    End Sub

    ''' <summary>
    ''' Shares its name stem with arduv7EditDefaultsGlobalNew but uses the True, True gate with |CPR
    ''' instead of the fourth flag with |CRPSZ.
    ''' </summary>
    <CommandMethod("arduv7EditDefaultsGlobal")> Public Sub arduv7EditDefaultsGlobal()
        Dim st As startUpResult = startUpResult.success
        If Not startUpChecks(True, True, False, False, st, "|CPR") Then Exit Sub
        If ardLibraries.modStandardRoutines.checkCommand("arduv7EditDefaultsGlobal") = True Then Exit Sub
        Try
            setPipeReference()
            roads.arduv7EditDefaultsGlobal(Nothing)
        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", vbOKOnly, "Civil Site Design")
            ardLibraries.modStandardRoutines.debugPrintException(ex)
        Catch ex As Exception
            ardLibraries.modStandardRoutines.debugPrintException(ex)
        End Try
        ardLibraries.clsACW.ontop()
    End Sub

    ''' <summary>
    ''' Same wrapper shape and gate as the profile and symbol commands; only the roads member called
    ''' differs.
    ''' </summary>
    <CommandMethod("arduv7AddStringToRoad")> Public Sub arduv7AddStringToRoad()
        Dim st As startUpResult = startUpResult.success
        If Not startUpChecks(True, True, False, False, st, "|CPR") Then Exit Sub
        If ardLibraries.modStandardRoutines.checkCommand("arduv7AddStringToRoad") = True Then Exit Sub
        Try
            setPipeReference()
            roads.arduv7AddStringToRoad(Nothing)
        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", vbOKOnly, "Civil Site Design")
            ardLibraries.modStandardRoutines.debugPrintException(ex)
        Catch ex As Exception
            ardLibraries.modStandardRoutines.debugPrintException(ex)
        End Try
        ardLibraries.clsACW.ontop()
    End Sub

    ''' <summary>
    ''' Follows the True, True gate with |CPR; the roads method gets Nothing as its only argument,
    ''' as in most wrappers here.
    ''' </summary>
    <CommandMethod("arduv7aPBLevels")> Public Sub arduv7aPBLevels()
        Dim st As startUpResult = startUpResult.success
        If Not startUpChecks(True, True, False, False, st, "|CPR") Then Exit Sub
        If ardLibraries.modStandardRoutines.checkCommand("arduv7aPBLevels") = True Then Exit Sub
        Try
            setPipeReference()
            roads.arduv7aPBLevels(Nothing)
        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", vbOKOnly, "Civil Site Design")
            ardLibraries.modStandardRoutines.debugPrintException(ex)
        Catch ex As Exception
            ardLibraries.modStandardRoutines.debugPrintException(ex)
        End Try
        ardLibraries.clsACW.ontop()
    End Sub

    ''' <summary>
    ''' Uses the fully qualified Teigha.Runtime.CommandMethodAttribute form instead of the short
    ''' CommandMethod form seen elsewhere in the file.
    ''' </summary>
    <Teigha.Runtime.CommandMethodAttribute("arduv7CloseMesh")> Public Sub arduv7CloseMesh()
        Dim st As startUpResult = startUpResult.success
        If Not startUpChecks(True, True, False, False, st, "|CPR") Then Exit Sub
        If ardLibraries.modStandardRoutines.checkCommand("arduv7CloseMesh") = True Then Exit Sub
        Try
            setPipeReference()
            roads.arduv7CloseMesh(Nothing)
        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", vbOKOnly, "Civil Site Design")
            ardLibraries.modStandardRoutines.debugPrintException(ex)
        Catch ex As Exception
            ardLibraries.modStandardRoutines.debugPrintException(ex)
        End Try
        ardLibraries.clsACW.ontop()
    End Sub

    <Teigha.Runtime.CommandMethodAttribute("arduv7ChangeDataPath")> _
    Public Sub arduv7ChangeDataPath()

        Dim st As startUpResult = startUpResult.success
        ' The only gate in the file with every flag False, shared with arduv7ChangeCommonPath.
        If Not startUpChecks(False, False, False, False, st, "|CPR") Then Exit Sub

        ' Checked only after startUpChecks has passed, like every wrapper here, so a failed
        ' start-up check ends the command first.
        If ardLibraries.modStandardRoutines.checkCommand("arduv7ChangeDataPath") = True Then Exit Sub
        Try
            setPipeReference()
            roads.arduv7ChangeDataPath(Nothing)
        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", vbOKOnly, "Civil Site Design")
            ardLibraries.modStandardRoutines.debugPrintException(ex)
        Catch ex As Exception
            ardLibraries.modStandardRoutines.debugPrintException(ex)
        End Try
        ardLibraries.clsACW.ontop()
    End Sub

    ''' <summary>
    ''' Mirrors arduv7ChangeDataPath step for step, including its all-False gate; only the roads
    ''' member called differs.
    ''' </summary>
    <Teigha.Runtime.CommandMethodAttribute("arduv7ChangeCommonPath")> _
    Public Sub arduv7ChangeCommonPath()

        Dim st As startUpResult = startUpResult.success
        If Not startUpChecks(False, False, False, False, st, "|CPR") Then Exit Sub

        If ardLibraries.modStandardRoutines.checkCommand("arduv7ChangeCommonPath") = True Then Exit Sub
        Try
            setPipeReference()
            roads.arduv7ChangeCommonPath(Nothing)
        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", vbOKOnly, "Civil Site Design")
            ardLibraries.modStandardRoutines.debugPrintException(ex)
        Catch ex As Exception
            ardLibraries.modStandardRoutines.debugPrintException(ex)
        End Try
        ardLibraries.clsACW.ontop()
    End Sub


    ''' <summary>
    ''' Compared with arduv7ChangeAlignmentName, this passes only Nothing to roads and uses the
    ''' True, True gate instead of the fourth flag.
    ''' </summary>
    <CommandMethod("arduv7ChangeAlignmentDescription")> Public Sub arduv7ChangeAlignmentDescription()
        Dim st As startUpResult = startUpResult.success
        If Not startUpChecks(True, True, False, False, st, "|CPR") Then Exit Sub
        If ardLibraries.modStandardRoutines.checkCommand("arduv7ChangeAlignmentDescription") = True Then Exit Sub
        Try
            setPipeReference()
            roads.arduv7ChangeAlignmentDescription(Nothing)
        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", vbOKOnly, "Civil Site Design")
            ardLibraries.modStandardRoutines.debugPrintException(ex)
        Catch ex As Exception
            ardLibraries.modStandardRoutines.debugPrintException(ex)
        End Try
        ardLibraries.clsACW.ontop()
    End Sub

    ''' <summary>
    ''' Wrapper for the roads cross-section setup; same gate as the profile setup command that
    ''' follows.
    ''' </summary>
    <CommandMethod("arduv7SetUpXsects")> Public Sub arduv7SetUpXsects()
        Dim st As startUpResult = startUpResult.success
        If Not startUpChecks(True, True, False, False, st, "|CPR") Then Exit Sub
        If ardLibraries.modStandardRoutines.checkCommand("arduv7SetUpXsects") = True Then Exit Sub
        Try
            setPipeReference()
            roads.arduv7SetUpXsects(Nothing)
        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", vbOKOnly, "Civil Site Design")
            ardLibraries.modStandardRoutines.debugPrintException(ex)
        Catch ex As Exception
            ardLibraries.modStandardRoutines.debugPrintException(ex)
        End Try
        ardLibraries.clsACW.ontop()
    End Sub

    ''' <summary>
    ''' Same gate and error handling as arduv7SetUpXsects directly above.
    ''' </summary>
    <CommandMethod("arduv7SetUpProfiles")> Public Sub arduv7SetUpProfiles()
        Dim st As startUpResult = startUpResult.success
        If Not startUpChecks(True, True, False, False, st, "|CPR") Then Exit Sub
        If ardLibraries.modStandardRoutines.checkCommand("arduv7SetUpProfiles") = True Then Exit Sub
        Try
            setPipeReference()
            roads.arduv7SetUpProfiles(Nothing)
        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", vbOKOnly, "Civil Site Design")
            ardLibraries.modStandardRoutines.debugPrintException(ex)
        Catch ex As Exception
            ardLibraries.modStandardRoutines.debugPrintException(ex)
        End Try
        ardLibraries.clsACW.ontop()
    End Sub

    <CommandMethod("arduv7SetUpDefaults")> Public Sub arduv7SetUpDefaults()
        Dim st As New startUpResult
        ' |CRPZ differs from the |CRPSZ string used by arduv7ChangeAlignmentName only by having no
        ' S; the flags are the same.
        If Not startUpChecks(False, False, False, True, st, "|CRPZ") Then Exit Sub
        If ardLibraries.modStandardRoutines.checkCommand("arduv7SetUpDefaults") = True Then Exit Sub
        Try
            setPipeReference()
            roads.arduv7SetUpDefaults(Nothing)
        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", vbOKOnly, "Civil Site Design")
            ardLibraries.modStandardRoutines.debugPrintException(ex)
        Catch ex As Exception
            ardLibraries.modStandardRoutines.debugPrintException(ex)
        End Try
        ardLibraries.clsACW.ontop()
    End Sub


    ''' <summary>
    ''' Uses the New start-up result and the |CRPS gate shared with arduv7acLayerList and
    ''' arduv7SetPlotItemsGlobal.
    ''' </summary>
    <CommandMethod("arduv7CopyLabelStyles")> Public Sub arduv7CopyLabelStyles()
        Dim st As New startUpResult
        If Not startUpChecks(False, False, False, True, st, "|CRPS") Then Exit Sub
        If ardLibraries.modStandardRoutines.checkCommand("arduv7CopyLabelStyles") = True Then Exit Sub
        Try
            setPipeReference()
            roads.arduv7CopyLabelStyles(Nothing)
        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", vbOKOnly, "Civil Site Design")
            ardLibraries.modStandardRoutines.debugPrintException(ex)
        Catch ex As Exception
            ardLibraries.modStandardRoutines.debugPrintException(ex)
        End Try
        ardLibraries.clsACW.ontop()
    End Sub

    ''' <summary>
    ''' Same gate and handling as arduv7CopyLabelStyles; a caught exception still leads to ontop
    ''' being called.
    ''' </summary>
    <CommandMethod("arduv7SetPlotItemsGlobal")> Public Sub arduv7SetPlotItemsGlobal()
        Dim st As New startUpResult
        If Not startUpChecks(False, False, False, True, st, "|CRPS") Then Exit Sub
        If ardLibraries.modStandardRoutines.checkCommand("arduv7SetPlotItemsGlobal") = True Then Exit Sub
        Try
            setPipeReference()
            roads.arduv7SetPlotItemsGlobal(Nothing)
        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", vbOKOnly, "Civil Site Design")
            ardLibraries.modStandardRoutines.debugPrintException(ex)
        Catch ex As Exception
            ardLibraries.modStandardRoutines.debugPrintException(ex)
        End Try
        ardLibraries.clsACW.ontop()
    End Sub

    ''' <summary>
    ''' Last wrapper in the class; it uses the common True, True gate with |CPR and hands the work
    ''' to roads with Nothing.
    ''' </summary>
    <CommandMethod("arduv7RandomRoadPlot")> Public Sub arduv7RandomRoadPlot()
        Dim st As startUpResult = startUpResult.success
        If Not startUpChecks(True, True, False, False, st, "|CPR") Then Exit Sub
        If ardLibraries.modStandardRoutines.checkCommand("arduv7RandomRoadPlot") = True Then Exit Sub
        Try
            setPipeReference()
            roads.arduv7RandomRoadPlot(Nothing)
        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", vbOKOnly, "Civil Site Design")
            ardLibraries.modStandardRoutines.debugPrintException(ex)
        Catch ex As Exception
            ardLibraries.modStandardRoutines.debugPrintException(ex)
        End Try
        ' As in every wrapper, ontop is reached only if both gates passed, whatever the outcome of
        ' the roads call.
        ardLibraries.clsACW.ontop()
    End Sub

End Class
