' Registers host CAD commands for network exchange, road plan output, model viewing, data
' packaging, toolspace setup and survey point work. Each command is a thin wrapper that hands the
' work to roads, drains or AJEBCSDDataStorage. A typical command calls startUpChecks with four
' flags, a result variable and a code string, and stops when it returns False. It then calls
' setRoadReference or setPipeReference before handing off, so that call has to come first. Most
' commands catch exceptions themselves, and the plan-region commands call clsACW.ontop after their
' Try block.
Imports Teigha.Runtime
Imports System.IO
Imports ardLibraries

Partial Public Class clsAutocadCommands
    ''' <summary>
    ''' Shared, so this class and its other partial parts hold one common value rather than one per
    ''' instance; it is zero until something assigns it.
    ''' </summary>
    Public Shared currentScale As Double = 0


#Region "Export Multi Network"
    'Code to export large number of networks with alignments
    <CommandMethod("arduv7BELVETECExportNetworkMulti")>
    Public Sub arduv7BELVETECExportNetworkMulti()  'Export Networks 

        ' err is declared without a value and passed to startUpChecks with the flags and code
        ' string; this command never reads it again, so only the Boolean result matters.
        Dim err As startUpResult
        ' A False result ends the command before any reference is set or any network code runs;
        ' the five network commands in this and the next regions share the flags False, False,
        ' False, True and the code "|CRP".
        If Not startUpChecks(False, False, False, True, err, "|CRP") Then Exit Sub


        Try

            ' In every network command setRoadReference is called before the drains call, so keep
            ' that order when adding steps here.
            setRoadReference()
            ' The multi-network export is handed off whole; this command adds only the startup
            ' gate and the error handling around it.
            drains.BELVETECExportMultiNetwork()

        Catch pEx As System.ArgumentOutOfRangeException
            ' VB runs the first Catch whose type matches, so this ArgumentOutOfRangeException
            ' branch must stay above the general System.Exception one or it could never be
            ' reached; it shows a modal box and then logs the same exception.
            MsgBox("Initialisation Error", MsgBoxStyle.OkOnly, "Civil Site Design")
            debugPrintException(pEx)
        Catch pEx As System.Exception
            ' Any other failure is only passed to debugPrintException, with no message box, and
            ' the command then ends normally.
            debugPrintException(pEx)
        End Try

    End Sub
#End Region
#Region "Export Network"
    'Code to export temp network and alignment to current database
    <CommandMethod("arduv7BELVETECExportNetwork")>
    Public Sub arduv7BELVETECExportNetwork()  'Export Networks 

        Dim err As startUpResult
        ' Same gate as the multi-network export, with the same flags and code string.
        If Not startUpChecks(False, False, False, True, err, "|CRP") Then Exit Sub


        Try

            setRoadReference()
            ' Unlike the multi version above, this calls the single-network export on drains.
            drains.BELVETECExportNetwork()

        Catch pEx As System.ArgumentOutOfRangeException
            MsgBox("Initialisation Error", MsgBoxStyle.OkOnly, "Civil Site Design")
            debugPrintException(pEx)
        Catch pEx As System.Exception
            debugPrintException(pEx)
        End Try

    End Sub
#End Region
#Region "Sync Network"
    'Code to synchronise networks with the current database
    <CommandMethod("arduv7BELVETECSyncNetwork")>
    Public Sub arduv7BELVETECSyncNetwork()  'Sync Networks 

        Dim err As startUpResult
        ' Same flags and code as the export commands, so sync is refused in exactly the cases they
        ' are.
        If Not startUpChecks(False, False, False, True, err, "|CRP") Then Exit Sub

        Try

            setRoadReference()
            ' Sync is handed to drains after the road reference has been set, as in the export
            ' commands.
            drains.BELVETECSyncNetworks()

        Catch pEx As System.ArgumentOutOfRangeException
            MsgBox("Initialisation Error", MsgBoxStyle.OkOnly, "Civil Site Design")
            debugPrintException(pEx)
        Catch pEx As System.Exception
            debugPrintException(pEx)
        End Try

    End Sub
#End Region
#Region "Manage Networks"
    'Code to manage networks
    <CommandMethod("arduv7BELVETECManageNetworks")>
    Public Sub arduv7BELVETECManageNetworks()  'Manage Networks 

        Dim err As startUpResult
        If Not startUpChecks(False, False, False, True, err, "|CRP") Then Exit Sub

        Try

            setRoadReference()
            ' Network management follows the same gate, reference, call and catch order as the
            ' three commands above.
            drains.BELVETECManageNetwork()

        Catch pEx As System.ArgumentOutOfRangeException
            MsgBox("Initialisation Error", MsgBoxStyle.OkOnly, "Civil Site Design")
            debugPrintException(pEx)
        Catch pEx As System.Exception
            debugPrintException(pEx)
        End Try

    End Sub
#End Region
#Region "Networks Exchange Settings"
    'Code to set the network exchange settings
    <CommandMethod("arduv7BELVETECNetworkExchangeSettings")>
    Public Sub arduv7BELVETECNetworkExchangeSettings()  'Network Exchange Settings 

        Dim err As startUpResult
        If Not startUpChecks(False, False, False, True, err, "|CRP") Then Exit Sub

        Try

            setRoadReference()
            ' The exchange settings routine is reached only through the same startUpChecks gate as
            ' the export and sync commands.
            drains.BELVETECNetworkExchangeSettings()

        Catch pEx As System.ArgumentOutOfRangeException
            MsgBox("Initialisation Error", MsgBoxStyle.OkOnly, "Civil Site Design")
            debugPrintException(pEx)
        Catch pEx As System.Exception
            debugPrintException(pEx)
        End Try

    End Sub
#End Region
#Region "Plan|Moved to new Plan|"
    'Volumes - Report volumes of sections of road


    <CommandMethod("arduv7BELVETEC_Volumes")>
    Public Sub arduv7BELVETEC_Volumes()
        Dim err As startUpResult
        ' The plan commands pass longer code strings than the network commands; this one uses
        ' "|CRPZS".
        If Not startUpChecks(False, False, False, True, err, "|CRPZS") Then Exit Sub

        Try
            ' Unlike the network commands, this calls setPipeReference rather than
            ' setRoadReference before handing off to roads.
            setPipeReference()
            ' An empty string is passed as the only argument to the volumes routine.
            roads.arduv7BELVETEC_Volumes("")
        Catch pEx As System.ArgumentOutOfRangeException
            MsgBox("Initialisation Error", MsgBoxStyle.OkOnly, "Civil Site Design")
            debugPrintException(pEx)
        Catch pEx As System.Exception
            debugPrintException(pEx)
        End Try
        ' ontop sits after the Try block, so it runs whether the call succeeded or an exception
        ' was caught; only the early Exit Sub from startUpChecks skips it.
        clsACW.ontop()
    End Sub
    'Auto Plot Settings - Set extents of a horizontal road alignment
    <CommandMethod("arduv7BELVETEC_AutoPlotSettings")>
    Public Sub arduv7BELVETEC_AutoPlotSettings()
        Dim err As startUpResult
        ' Auto plot settings and auto plot share the code "|CRPS", one letter shorter than the
        ' volumes command.
        If Not startUpChecks(False, False, False, True, err, "|CRPS") Then Exit Sub

        Try
            setPipeReference()
            roads.arduv7BELVETEC_AutoPlotSettings()
        Catch pEx As System.ArgumentOutOfRangeException
            MsgBox("Initialisation Error", MsgBoxStyle.OkOnly, "Civil Site Design")
            debugPrintException(pEx)
        Catch pEx As System.Exception
            debugPrintException(pEx)
        End Try
        ' Reached after either catch branch, the same as in the volumes command.
        clsACW.ontop()
    End Sub
    'Auto Plot - Plot the horizontal road alignment without manually changing scales
    <CommandMethod("arduv7BELVETEC_AutoPlot")>
    Public Sub arduv7BELVETEC_AutoPlot()
        Dim err As startUpResult
        If Not startUpChecks(False, False, False, True, err, "|CRPS") Then Exit Sub

        Try
            setPipeReference()
            ' Takes no arguments, unlike the volumes call which takes a string.
            roads.arduv7BELVETEC_AutoPlot()
        Catch pEx As System.ArgumentOutOfRangeException
            MsgBox("Initialisation Error", MsgBoxStyle.OkOnly, "Civil Site Design")
            debugPrintException(pEx)
        Catch pEx As System.Exception
            debugPrintException(pEx)
        End Try
        ' Like the other plan commands, ontop runs after any caught exception.
        clsACW.ontop()
    End Sub
    'Load the SW framework to run and display SW Models
    <CommandMethod("arduv7BELVETEC_ModelViewer")>
    Public Sub arduv7BELVETECModelViewerSW()
        Dim testing As Boolean = False 'Activate this for developer testing purposes only

        Dim err As startUpResult
        ' The first flag is True here and in the other model viewer commands, unlike the plan
        ' output commands above.
        If Not startUpChecks(True, False, False, True, err, "|CRPZS") Then Exit Sub

        Try
            setRoadReference()
            ' This command passes the testing flag as False. The arduv7BELVETEC_ModelViewerSW
            ' command passes True to the same call.
            roads.arduv7BELVETECModelViewer(testing, Nothing)
        Catch pEx As System.ArgumentOutOfRangeException
            MsgBox("Initialisation Error", MsgBoxStyle.OkOnly, "Civil Site Design")
            debugPrintException(pEx)
        Catch pEx As System.Exception
            debugPrintException(pEx)
        End Try
        clsACW.ontop()
    End Sub
    'Display or not in the modelviewer
    <CommandMethod("arduv7BELVETECModelViewerToggleDisplay")>
    Public Sub arduv7BELVETECModelViewerToggleDisplay()

        Dim err As startUpResult
        ' Same True first flag as the model viewer, with "|CRPSZ" as the code string.
        If Not startUpChecks(True, False, False, True, err, "|CRPSZ") Then Exit Sub

        Try
            setRoadReference()
            ' Nothing is passed as the only argument, as in most of the roads calls in the later
            ' regions.
            roads.arduv7BELVETECModelViewerToggleDisplay(Nothing)
        Catch pEx As System.ArgumentOutOfRangeException
            MsgBox("Initialisation Error", MsgBoxStyle.OkOnly, "Civil Site Design")
            debugPrintException(pEx)
        Catch pEx As System.Exception
            debugPrintException(pEx)
        End Try
        ' ontop runs after the Try block here too, whatever the toggle call did.
        clsACW.ontop()
    End Sub
#End Region
#Region "Layouts|Moved to new Layouts|"
    'Editor for special drains
    <CommandMethod("arduv7BELVETECSpecialDrainsEditor")>
    Public Sub arduv7BELVETECSpecialDrainsEditor()
        Dim err As startUpResult
        ' The layout commands use "|CRPZ" and reuse the same four flags as the network commands.
        If Not startUpChecks(False, False, False, True, err, "|CRPZ") Then Exit Sub

        Try
            setRoadReference()
            roads.arduv7BELVETECSpecialDrainsEditor()
        Catch ex As System.Exception
            ' Every exception from the editor is logged and the command returns; there is no
            ' separate initialisation message box.
            debugPrintException(ex)
            Return
        End Try
    End Sub
    ' clone profiles traces via corridors but is only 95th percentile locked.
    <CommandMethod("arduv7BELVETECCloneProfile")>
    Public Sub arduv7BELVETECCloneProfile() ' Clone long Section
        Dim err As startUpResult
        If Not startUpChecks(False, False, False, True, err, "|CRPZ") Then Exit Sub

        Try
            setRoadReference()
            ' No arguments are passed to the clone routine.
            roads.arduv7BELVETECCloneProfile()
        Catch ex As System.Exception
            ' Any exception ends the command with no message and no log entry.
            Return
        End Try
    End Sub
#End Region
#Region "Alignment|Moved to new Alignment"
    'Best fit alignment
    <CommandMethod("arduv7BELVETECBestFitAlignment")>
    Public Sub arduv7BELVETECBestFitAlignment()
        Dim err As startUpResult
        ' Best fit uses the same flags as the layout commands but adds S to its code string.
        If Not startUpChecks(False, False, False, True, err, "|CRPSZ") Then Exit Sub

        Try
            setRoadReference()
            roads.arduv7BELVETECBestFitAlignment()

        Catch ex As System.Exception
            ' As with clone profile, a failure here ends the command without a message or a log
            ' entry.
            Return
        End Try


    End Sub
#End Region
#Region "Data|Moved to new Data"

    'Package CSD data
    <Teigha.Runtime.CommandMethod("arduv7BELVETECPackageCSDData")>
    Public Sub arduv7BELVETECPackageCSDData()
        Dim err As startUpResult
        If Not startUpChecks(False, False, False, True, err, "|CRPSZ") Then Exit Sub

        Try
            If err = startUpResult.newProjectCreated Then Exit Sub 'Exit if newProject Created

            ' The road reference is set only after the new-project case has been ruled out, so no
            ' packaging runs on a project the checks have just created.
            setRoadReference()
            AJEBCSDDataStorage.arduv7BELVETECPackageCSDData()
        Catch pEx As System.ArgumentOutOfRangeException
            ' The initialisation box appears here but not in the settings command below, which
            ' only logs.
            MsgBox("Initialisation Error", MsgBoxStyle.OkOnly, "Civil Site Design")
            debugPrintException(pEx)
        Catch pEx As System.Exception
            debugPrintException(pEx)
        End Try
    End Sub
    'UnPackage CSD data
    <Teigha.Runtime.CommandMethod("arduv7BELVETECUnPackCSDData")>
    Public Sub arduv7BELVETECUnPackCSDData()
        Try
            ' Unpacking has no startUpChecks gate and no reference call, so it runs whatever the
            ' checks would report; failures are only logged.
            AJEBCSDDataStorage.arduv7BELVETECUnPackCSDData()
        Catch ex As System.Exception
            debugPrintException(ex)
            Return
        End Try

    End Sub
    'Package CSD data settings
    <Teigha.Runtime.CommandMethod("arduv7BELVETECPackageDataSettings")>
    Public Sub arduv7BELVETECPackageDataSettings()
        Dim err As startUpResult
        If Not startUpChecks(False, False, False, True, err, "|CRPSZ") Then Exit Sub

        Try
            ' Same early exit as the package command, after the checks have passed.
            If err = startUpResult.newProjectCreated Then Exit Sub 'Exit if newProject Created

            setRoadReference()
            AJEBCSDDataStorage.arduv7BELVETECPackageDataSettings()
        Catch ex As System.Exception
            ' All failures here are logged and nothing is shown to the user.
            debugPrintException(ex)
            Return
        End Try
    End Sub
    'Clear Package CSD data
    <Teigha.Runtime.CommandMethod("arduv7BELVETECClearPackageCSDData")>
    Public Sub arduv7BELVETECClearPackageCSDData()
        Try
            ' Like unpacking, clearing runs with no startup gate or reference call.
            AJEBCSDDataStorage.arduv7BELVETECClearPackageCSDData()
        Catch ex As System.Exception
            debugPrintException(ex)
            Return
        End Try

    End Sub
#End Region
#Region "|Unused code"
    'Code to view editor for Excel tables
    <CommandMethod("arduv7BELVETECExcelConnectView")>
    Public Sub arduv7BELVETECExcelConnectView()

        Dim err As startUpResult
        ' This check passes True as the second flag and False as the fourth, and the call below
        ' sits outside any Try, so an exception from it is not handled in this command.
        If Not startUpChecks(False, True, False, False, err, "|CRPS") Then Exit Sub

        roads.BELVETECExcelView()
    End Sub
#Region "Water drop"
    'Code to import civil site design data drop
    <CommandMethod("arduv7BELVETECWaterDrop")>
    Public Sub arduv7BELVETECWaterDrop()

        Dim err As startUpResult
        ' Same flag pattern as the Excel view, with "|CRPSZ" as the code.
        If Not startUpChecks(False, True, False, False, err, "|CRPSZ") Then Exit Sub

        setRoadReference()
        ' True and an empty string go to the water drop routine, while the update command below
        ' calls a routine with no parameters; neither call is inside a Try.
        roads.arduv7BELVETECWaterDrop(True, "")

    End Sub
    'Code to update civil site design data drop
    <CommandMethod("arduv7AJEUpdateWaterDrop")>
    Public Sub arduv7BELVETECUpdateWaterDrop()

        ' The registered command name differs from this method name, and the host runs it by the
        ' attribute name; no startUpChecks gate or Try surrounds these two calls.
        setRoadReference()
        roads.arduv7BELVETECUpdateWaterDrop()

    End Sub

#End Region
#Region "SW Model"
    'Load the SW framework to run and display SW Models
    <CommandMethod("arduv7BELVETEC_ModelViewerSW")>
    Public Sub arduv7BELVETECModelViewer()
        ' displays results of a sw simulation within autocad
        Dim err As startUpResult
        ' Same flags and code as the model viewer toggle.
        If Not startUpChecks(True, False, False, True, err, "|CRPSZ") Then Exit Sub


        Try
            setRoadReference()
            ' Passes True for the parameter that arduv7BELVETEC_ModelViewer passes as False.
            roads.arduv7BELVETECModelViewer(True, Nothing)
        Catch pEx As System.ArgumentOutOfRangeException
            MsgBox("Initialisation Error", MsgBoxStyle.OkOnly, "Civil Site Design")
            debugPrintException(pEx)
        Catch pEx As System.Exception
            debugPrintException(pEx)
        End Try
        ' ontop runs after either catch branch, as in the other model viewer command.
        clsACW.ontop()
    End Sub
#End Region
#Region "Application"
    'Call BELVETEC Application Tittle
    <CommandMethod("belvetecSetApplicationTitle")>
    Public Sub belvetecSetApplicationTitle() 'Set the application title

        Try
            ' No startup gate or reference call is made, and any exception ends the command
            ' silently.
            roads.belvetecSetApplicationTitle()
        Catch ex As System.Exception
            Return
        End Try

    End Sub
#End Region
#Region "Toolspace"
    ''' <summary>
    ''' The three toolspace commands share one shape: a saved-drawing test, then startUpChecks with
    ''' the third flag True and an empty code string, then setPipeReference and the roads call.
    ''' </summary>
    <CommandMethod("arduv7InitCSDToolspace")>
    Public Sub arduv7InitCSDToolspace() 'Give toolspace a prescribed layout relevant to BELVETEC department road design
        Dim err As startUpResult
        ' drawingHasBeenSaved is tested before startUpChecks, so an unsaved drawing gets the save
        ' prompt and none of the checks run.
        If clsACW.drawingHasBeenSaved() Then
            If Not startUpChecks(False, False, True, True, err, "") Then Exit Sub

            Try
                setPipeReference()
                ' Nothing is passed as the only argument to the toolspace layout routine.
                roads.initCSDToolspace(Nothing)
            Catch ex As System.Exception
                ' Failures end the command with no message or log.
                Exit Sub
            End Try
        Else
            ' A plain Windows Forms box is used here rather than MsgBox, with the text as the
            ' message and "Save Drawing" as the caption.
            System.Windows.Forms.MessageBox.Show("Please save drawing before running command.", "Save Drawing")
        End If
    End Sub
    <CommandMethod("arduv7InitStringerToolspace")>
    Public Sub arduv7InitStringerToolspace() 'Give toolspace a prescribed layout relevant to reading in Stringer XML files standalone from csd autocad network data.
        Dim err As startUpResult
        If clsACW.drawingHasBeenSaved() Then
            If Not startUpChecks(False, False, True, True, err, "") Then Exit Sub

            Try
                setPipeReference()
                ' Same order as the CSD toolspace command, but the Stringer layout routine is
                ' called instead.
                roads.initStringerToolspace(Nothing)
            Catch ex As System.Exception
                Exit Sub
            End Try
        Else
            System.Windows.Forms.MessageBox.Show("Please save drawing before running command.", "Save Drawing")
        End If
    End Sub
    <CommandMethod("arduv7InitCSD")>
    Public Sub arduv7InitCSD() 'Give toolspace a prescribed layout relevant to BELVETEC department road design
        Dim err As startUpResult
        If clsACW.drawingHasBeenSaved() Then

            If Not startUpChecks(False, False, True, True, err, "") Then Exit Sub

            Try
                setPipeReference()
                ' Drainage is reset before initCSD, so if the reset throws, initCSD is never
                ' reached and the command exits without a message.
                drains.arduV7ResetARDDrainage()
                roads.initCSD(Nothing)
            Catch ex As System.Exception
                Exit Sub
            End Try
        Else
            System.Windows.Forms.MessageBox.Show("Please save drawing before running command.", "Save Drawing")
        End If
    End Sub
#End Region
    'AJBE Move Civil 3D Forms to Main Monitor
    <CommandMethod("ZENRATORMoveFormsToMain")>
    Public Sub ZENRATORMoveFormsToMain()

        Try
            ' Called with no startUpChecks gate or reference call; a failure is logged and the
            ' command ends normally.
            roads.ZENRATORMoveFormsToMain()
        Catch ex As System.Exception
            debugPrintException(ex)
        End Try

    End Sub
    'Shift Chainages
    <CommandMethod("arduv7BELVETECShiftChainages")>
    Public Sub arduv7BELVETECShiftChainages()
        Dim err As startUpResult
        ' The second flag is True for this command and the two after it, and the fourth flag is
        ' also True, unlike the Excel view check.
        If Not startUpChecks(False, True, False, True, err, "|CRPZ") Then Exit Sub
        Try
            setRoadReference()
            ' Nothing is passed as the only argument to the shift routine.
            roads.arduv7BELVETECShiftChainages(Nothing)
        Catch ex As System.Exception
            debugPrintException(ex)
        End Try
    End Sub

    <CommandMethod("arduv7BELVETECSectionalVolumes")>
    Public Sub arduv7BELVETECSectionalVolumes() 'Calculate cut and fill volumes
        Dim err As startUpResult
        If Not startUpChecks(False, True, False, True, err, "|CRPZ") Then Exit Sub
        Try
            setRoadReference()
            ' The volume calculation is handed off whole after the same gate as shift chainages.
            roads.arduv7BELVETECSectionalVolumes(Nothing)

        Catch ex As System.Exception
            debugPrintException(ex)
        End Try

    End Sub

    <CommandMethod("arduv7BELVETECAlignmentGridEditor")>
    Public Sub arduv7BELVETECAlignmentGridEditor()  'Code to edit alignments in a grid
        Dim err As startUpResult
        ' Same flags as the two commands above, but the code string swaps Z for S.
        If Not startUpChecks(False, True, False, True, err, "|CRPS") Then Exit Sub
        Try
            setRoadReference()
            ' The grid editor is opened only after the road reference has been set.
            roads.arduv7BELVETECAlignmentGridEditor(Nothing)
        Catch ex As System.Exception
            debugPrintException(ex)
        End Try


    End Sub


#End Region
#Region "Survey|Moved to new Survey|"

    'Code to save BRX Point Group Export
    <CommandMethod("arduv7AJEBAExportPointGroup")>
    Public Sub arduv7AJEBAExportPointGroup()
        Dim err As startUpResult
        ' The survey commands use the four flags False, False, False, True and mostly the code
        ' "|CRPS".
        If Not startUpChecks(False, False, False, True, err, "|CRPS") Then Exit Sub
        Try
            setRoadReference()
            ' Point group export takes Nothing as its single argument and logs any failure.
            roads.arduv7AJEBAExportPointGroup(Nothing)
        Catch ex As System.Exception
            debugPrintException(ex)
        End Try


    End Sub

    'Code to set up survey strings from inbuilt data file in civil site design
    <CommandMethod("arduv7BELVETECSurveyStringSet")>
    Public Sub arduv7BELVETECSurveyStringSet()
        Dim err As startUpResult
        If Not startUpChecks(False, False, False, True, err, "|CRPS") Then Exit Sub
        Try
            setRoadReference()
            ' Survey string setup follows the same gate, reference call and logging as the export
            ' above.
            roads.arduv7BELVETECSurveyStringSet(Nothing)
        Catch ex As System.Exception
            debugPrintException(ex)
        End Try
    End Sub
#Region "Points"
    'code to view and edit cogo points
    <CommandMethod("arduv7BELVETECPointParameters")>
    Public Sub arduv7BELVETECPointParameters()
        Dim err As startUpResult
        If Not startUpChecks(False, False, False, True, err, "|CRPS") Then Exit Sub
        Try
            setRoadReference()
            ' Point parameters follow the shared survey pattern: gate, then road reference, then a
            ' roads call with Nothing.
            roads.arduv7BELVETECPointParameters(Nothing)
        Catch ex As System.Exception
            debugPrintException(ex)
        End Try
    End Sub
    <CommandMethod("arduv7BELVETECPointTransformation")>
    Public Sub arduv7BELVETECPointTransformation()
        Dim err As startUpResult
        If Not startUpChecks(False, False, False, True, err, "|CRPS") Then Exit Sub
        Try
            setRoadReference()
            ' Point transformation uses the same gate and argument as point parameters.
            roads.arduv7BELVETECPointTransformation(Nothing)
        Catch ex As System.Exception
            debugPrintException(ex)
        End Try
    End Sub
    'code to view and edit odcuments internal textstrings and survey strings
    <CommandMethod("arduv7BELVETECTraverseEditor")>
    Public Sub arduv7BELVETECTraverseEditor()
        Dim err As startUpResult
        ' Only "|S" is passed as the code string here, shorter than in the other survey commands.
        If Not startUpChecks(False, False, False, True, err, "|S") Then Exit Sub
        Try
            setRoadReference()
            roads.arduv7BELVETECTraverseEditor(Nothing)
        Catch ex As System.Exception
            debugPrintException(ex)
        End Try
    End Sub
    'Code to view parameters of cogo point
    <CommandMethod("arduv7BELVETECCogoPointInquiry")>
    Public Sub arduv7BELVETECCogoPointInquiry()
        Dim err As startUpResult
        ' The cogo inquiry passes "|CRPSZ", the longest code string in this region.
        If Not startUpChecks(False, False, False, True, err, "|CRPSZ") Then Exit Sub
        Try
            setRoadReference()
            roads.arduv7BELVETECCogoPointInquiry(Nothing)
        Catch ex As System.Exception
            debugPrintException(ex)
        End Try
    End Sub
    'Code to import cogo points from leica XML file
    <CommandMethod("arduv7BELVETECStringerImportLeicaXML")>
    Public Sub arduv7BELVETECStringerImportLeicaXML()
        Dim err As startUpResult
        If Not startUpChecks(False, False, False, True, err, "|CRPS") Then Exit Sub
        Try
            setRoadReference()
            ' The Leica XML import uses the same gate, reference call and Nothing argument as the
            ' other survey commands.
            roads.arduv7BELVETECStringerImportLeicaXML(Nothing)
        Catch ex As System.Exception
            debugPrintException(ex)
        End Try
    End Sub
    'Code to import cogo points from JXL file
    <CommandMethod("arduv7BELVETECStringerImportJXL")>
    Public Sub arduv7BELVETECStringerImportJXL()
        Dim err As startUpResult
        If Not startUpChecks(False, False, False, True, err, "|CRPS") Then Exit Sub
        Try
            setRoadReference()
            ' The JXL import differs from the Leica one only in the roads routine it calls;
            ' failures are logged.
            roads.arduv7BELVETECStringerImportJXL(Nothing)
        Catch ex As System.Exception
            debugPrintException(ex)
        End Try
    End Sub
#End Region
#End Region
End Class
