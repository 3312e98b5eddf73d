' Provides a group of host commands for road plotting, section plots, reports and editors, each a
' thin wrapper that forwards to a method on the shared roads object. Every command keeps one
' order: startUpChecks must return True, then checkCommand must return False, then
' setPipeReference runs before the roads call, and ontop runs last unless a guard returned early.
' Exceptions from that work are caught and logged, so none leaves the command. The auto-plot and
' section-plot commands also read the shared alignmentname1 string and may set
' zdat.myDefaults.mUnits to Imperial before plotting. Option Compare Text makes every string
' equality test in this file case-insensitive, which those scans rely on.
Option Compare Text
#If Not vba Then
Imports Teigha.Runtime
Imports Teigha.Colors
Imports Teigha.DatabaseServices
Imports Teigha.Geometry
Imports Teigha.GraphicsInterface
Imports ardLibraries
Imports ardLibraries.modStandardRoutines
Imports ardLibraries.modTableCreation
Imports ardLibraries.modPublics
Imports ardLibraries.clsACW
#End If

Partial Public Class clsAutocadCommands

    '==========================================================================================================================
    '  Road and Survey Processing Commands
    '==========================================================================================================================
#If Not vba Then

    ''' <summary>
    ''' The CommandMethod attribute registers the sub with the host under this name, so typing the
    ''' name runs it; the same text is passed to checkCommand below.
    ''' </summary>
    <CommandMethod("arduv7acLayerListRoadsGlobal")>
    Public Sub arduv7acLayerListRoadsGlobal()
        ' startUpResult is handed to startUpChecks together with the flags; it starts as success
        ' here, and nothing later in this sub reads it again.
        Dim startUpResult As startUpResult = Module1.startUpResult.success
        ' A False result ends the command at once, before setPipeReference, the roads call or
        ' ontop run.
        If Not startUpChecks(True, True, False, False, startUpResult, "|CPR") Then Return
        ' checkCommand receives the command's own name; a True result also ends the command with
        ' nothing else done.
        If checkCommand("arduv7acLayerListRoadsGlobal") Then Return

        ' Handlers are tried in order, so the specific ArgumentOutOfRangeException clause must
        ' stay above the general Exception clause; reversed, it could never be reached.
        Try
            ' setPipeReference always finishes before the roads method starts, in this and every
            ' other command here.
            setPipeReference()
            ' The sub returns nothing; its whole effect comes from this roads call, which receives
            ' Nothing as its only argument.
            roads.arduv7acLayerListRoadsGlobal(Nothing)

        Catch Exception As ArgumentOutOfRangeException
            ' Error message and exit.
            MsgBox("Initialisation Error", , "Civil Site Design")
            ' Only this exception type shows a message box before being logged; any other
            ' exception is logged with no message to the user.
            debugPrintException(Exception)
        Catch Exception As Exception
            ' Error message and exit.
            debugPrintException(Exception)
        End Try

        ' Runs whether the roads call finished or threw, because both handlers swallow the
        ' exception; it is skipped only when a guard above returned.
        ontop()

    End Sub

    <CommandMethod("arduv7SelectRoadAndEditDesign")>
    Public Sub arduv7SelectRoadAndEditDesign()
        ' Declared with no initial value, so startUpChecks receives the enum's default here
        ' instead of success.
        Dim startUpResult As startUpResult
        ' The trailing string differs from most commands in this file; the guard still ends the
        ' command on False.
        If Not startUpChecks(True, True, False, False, startUpResult, "|CRPZ") Then Return
        If checkCommand("arduv7SelectRoadAndEditDesign") Then Return

        Try
            setPipeReference()
            ' Same wrapper as the other commands; only the roads method differs.
            roads.arduv7SelectRoadAndEditDesign(Nothing)

        Catch Exception As ArgumentOutOfRangeException
            ' Error message and exit.
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(Exception)
        Catch Exception As Exception
            ' Error message and exit.
            debugPrintException(Exception)
        End Try

        ontop()

    End Sub

    <CommandMethod("arduv7SelectRoadAndEditDesignNew")>
    Public Sub arduv7SelectRoadAndEditDesignNew()
        Dim startUpResult As startUpResult = Module1.startUpResult.success
        If Not startUpChecks(True, True, False, False, startUpResult, "|CPR") Then Return
        If checkCommand("arduv7SelectRoadAndEditDesignNew") Then Return

        Try
            setPipeReference()
            roads.arduv7SelectRoadAndEditDesignNew(Nothing)

        Catch Exception As ArgumentOutOfRangeException
            ' Error message and exit.
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(Exception)
        Catch Exception As Exception
            ' Error message and exit.
            debugPrintException(Exception)
        End Try

        ontop()

    End Sub

    <CommandMethod("arduv7PlottingUpdate")>
    Public Sub arduv7PlottingUpdate()
        Dim startUpResult As startUpResult = Module1.startUpResult.success
        If Not startUpChecks(True, True, False, False, startUpResult, "|CPR") Then Return
        If checkCommand("arduv7PlottingUpdate") Then Return

        Try
            setPipeReference()
            ' This is the only roads call in the file that takes a leading Boolean, passed here as
            ' False before Nothing.
            roads.arduv7PlottingUpdate(False, Nothing)

        Catch Exception As ArgumentOutOfRangeException
            ' Error message and exit.
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(Exception)
        Catch Exception As Exception
            ' Error message And exit.
            debugPrintException(Exception)
        End Try

        ontop()

    End Sub

    <CommandMethod("arduv7AutoPlot")>
    Public Sub arduv7AutoPlot()
        Dim startUpResult As startUpResult = Module1.startUpResult.success
        If Not startUpChecks(True, True, False, False, startUpResult, "|CPR") Then Return
        If checkCommand("arduv7AutoPlot") Then Return

        ' Only entries whose trimmed text starts with "A" are scanned. Because of Option Compare
        ' Text, the "A" and "I" tests also match "a" and "i". The "I" search runs over the
        ' untrimmed entry, so leading spaces are walked but never match. An empty or all-blank
        ' alignmentname1 skips the whole scan; either way the plotting below runs.
        If (Trim$(alignmentname1) <> "") Then
            ' Split on "|" gives one entry per segment; empty entries, from adjacent bars or a bar
            ' at either end, fail the "A" test because Mid$ of an empty string is empty.
            Dim nam2() = Split(alignmentname1, "|")
            ' Exit For below leaves only the inner loop, so later entries are still scanned and
            ' another match just writes the same value again.
            For Each roadalignment2 In nam2
                ' Example: " aB" trims to "aB", whose first character "a" equals "A" under Option
                ' Compare Text, so that entry is scanned.
                If Mid$(Trim$(roadalignment2), 1, 1) = "A" Then
                    Dim instring As String = roadalignment2
                    ' len2 walks 1-based positions to match Mid$. Example: for "AXI" it checks
                    ' "A", "X", then finds "I" at position 3 and stops.
                    For len2 = 1 To Len(instring)
                        If Mid$(instring, len2, 1) = "I" Then
                            ' The value goes into shared defaults and stays set after the command
                            ' ends; nothing in this file sets it back.
                            zdat.myDefaults.mUnits = "Imperial"
                            ' A matching entry sets the units to Imperial and leaves only the
                            ' character scan. Example: "B1|A-Imp" sets Imperial on the second
                            ' entry because of its "I"; "A1|AZ" leaves the units as they were.
                            Exit For
                        End If
                    Next
                End If
            Next
        End If
        Try
            setPipeReference()
            ' listPipes runs after setPipeReference and before the roads call only in this
            ' command, arduv7PlotSections and arduv7SectionPlotCOnvert.
            pipeCollectionGlobal.listPipes()
            ' Sees whatever units the scan above chose, since the scan finishes before the Try
            ' block starts.
            roads.arduv7AutoPlot(Nothing)
        Catch Exception As ArgumentOutOfRangeException
            ' Error message and exit.
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(Exception)
        Catch Exception As Exception
            ' Error message And exit.
            debugPrintException(Exception)
        End Try
        ' Runs after plotting, caught exceptions included.
        ontop()
    End Sub

    <CommandMethod("arduv7PlotSections")>
    Public Sub arduv7PlotSections()
        Dim startUpResult As startUpResult = Module1.startUpResult.success
        If Not startUpChecks(True, True, False, False, startUpResult, "|CPR") Then Return
        If checkCommand("arduv7PlotSections") Then Return

        ' Same scan as in arduv7AutoPlot. An "A" entry containing an "I" (either case) sets
        ' Imperial units before the section plotting.
        If (Trim$(alignmentname1) <> "") Then
            ' Same split and tests as arduv7AutoPlot; both copies must change together for the two
            ' commands to read alignmentname1 alike.
            Dim nam2() = Split(alignmentname1, "|")
            For Each roadalignment2 In nam2
                If Mid$(Trim$(roadalignment2), 1, 1) = "A" Then
                    Dim instring As String = roadalignment2
                    For len2 = 1 To Len(instring)
                        If Mid$(instring, len2, 1) = "I" Then
                            zdat.myDefaults.mUnits = "Imperial"
                            ' Leaves only the character scan; the Try block and ontop() below
                            ' still run.
                            Exit For
                        End If
                    Next
                End If
            Next
        End If
        Try
            setPipeReference()
            pipeCollectionGlobal.listPipes()
            ' Runs after listPipes, with any Imperial setting from the scan already in place.
            roads.arduv7PlotSections(Nothing)

        Catch Exception As ArgumentOutOfRangeException
            ' Error message and exit.
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(Exception)
        Catch Exception As Exception
            ' Error message And exit.
            debugPrintException(Exception)
        End Try

        ontop()

    End Sub

    <CommandMethod("arduv7SectionPlotCOnvert")>
    Public Sub arduv7SectionPlotCOnvert()
        Dim startUpResult As startUpResult = Module1.startUpResult.success
        If Not startUpChecks(True, True, False, False, startUpResult, "|CPR") Then Return
        If checkCommand("arduv7SectionPlotCOnvert") Then Return

        Try
            setPipeReference()
            ' listPipes runs here as in the plot commands, but with no alignment scan, so the
            ' units are left as they were.
            pipeCollectionGlobal.listPipes()
            roads.arduv7SectionPlotCOnvert(Nothing)

        Catch Exception As ArgumentOutOfRangeException
            ' Error message and exit.
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(Exception)
        Catch Exception As Exception
            ' Error message And exit.
            debugPrintException(Exception)
        End Try

        ontop()

    End Sub

    <CommandMethod("arduv7PBREPORTS")>
    Public Sub arduv7PBREPORTS()
        Dim startUpResult As startUpResult = Module1.startUpResult.success
        If Not startUpChecks(True, True, False, False, startUpResult, "|CPR") Then Return
        If checkCommand("arduv7PBREPORTS") Then Return

        Try
            setPipeReference()
            ' Forwards to the roads report method; any failure inside it is only logged.
            roads.arduv7PBREPORTS(Nothing)

        Catch Exception As ArgumentOutOfRangeException
            ' Error message and exit.
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(Exception)
        Catch Exception As Exception
            ' Error message and exit.
            debugPrintException(Exception)
        End Try

        ontop()

    End Sub

    <CommandMethod("arduv7QuickScan")>
    Public Sub arduv7QuickScan()
        Dim startUpResult As startUpResult = Module1.startUpResult.success
        If Not startUpChecks(True, True, False, False, startUpResult, "|CPR") Then Return
        If checkCommand("arduv7QuickScan") Then Return

        Try
            setPipeReference()
            ' Same wrapper order; only the roads target differs.
            roads.arduv7QuickScan(Nothing)

        Catch Exception As ArgumentOutOfRangeException
            ' Error message and exit.
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(Exception)
        Catch Exception As Exception
            ' Error message and exit.
            debugPrintException(Exception)
        End Try

        ontop()

    End Sub

    <CommandMethod("arduv7DepthReport")>
    Public Sub arduv7DepthReport()
        Dim startUpResult As startUpResult = Module1.startUpResult.success
        If Not startUpChecks(True, True, False, False, startUpResult, "|CPR") Then Return
        If checkCommand("arduv7DepthReport") Then Return

        Try
            setPipeReference()
            ' Same wrapper order; a thrown ArgumentOutOfRangeException still reaches ontop after
            ' its message box.
            roads.arduv7DepthReport(Nothing)

        Catch Exception As ArgumentOutOfRangeException
            ' Error message and exit.
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(Exception)
        Catch Exception As Exception
            ' Error message and exit.
            debugPrintException(Exception)
        End Try

        ontop()

    End Sub

    <CommandMethod("arduv7ChainageWatch")>
    Public Sub arduv7ChainageWatch()
        Dim startUpResult As startUpResult = Module1.startUpResult.success
        If Not startUpChecks(True, True, False, False, startUpResult, "|CPR") Then Return
        If checkCommand("arduv7ChainageWatch") Then Return

        Try
            setPipeReference()
            ' Forwards with Nothing like most commands here.
            roads.arduv7ChainageWatch(Nothing)

        Catch Exception As ArgumentOutOfRangeException
            ' Error message and exit.
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(Exception)
        Catch Exception As Exception
            ' Error message and exit.
            debugPrintException(Exception)
        End Try

        ontop()

    End Sub

    <CommandMethod("arduv7CoordListing")>
    Public Sub arduv7CoordListing()
        Dim startUpResult As startUpResult = Module1.startUpResult.success
        If Not startUpChecks(True, True, False, False, startUpResult, "|CPR") Then Return
        If checkCommand("arduv7CoordListing") Then Return

        Try
            setPipeReference()
            ' Same wrapper order; only the roads target differs.
            roads.arduv7CoordListing(Nothing)

        Catch Exception As ArgumentOutOfRangeException
            ' Error message and exit.
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(Exception)
        Catch Exception As Exception
            ' Error message and exit.
            debugPrintException(Exception)
        End Try

        ontop()

    End Sub

    <CommandMethod("arduv7SpotHeights")>
    Public Sub arduv7SpotHeights()
        Dim startUpResult As startUpResult = Module1.startUpResult.success
        If Not startUpChecks(True, True, False, False, startUpResult, "|CPR") Then Return
        If checkCommand("arduv7SpotHeights") Then Return

        Try
            setPipeReference()
            ' The method is written in lower case here; VB resolves member names
            ' case-insensitively, so this reaches the roads member whatever its declared casing.
            roads.arduv7spotheights(Nothing)

        Catch Exception As ArgumentOutOfRangeException
            ' Error message and exit.
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(Exception)
        Catch Exception As Exception
            ' Error message and exit.
            debugPrintException(Exception)
        End Try

        ontop()

    End Sub

    <CommandMethod("arduv7ReadTOT")>
    Public Sub arduv7ReadTOT()
        Dim startUpResult As startUpResult = Module1.startUpResult.success
        If Not startUpChecks(True, True, False, False, startUpResult, "|CPR") Then Return
        If checkCommand("arduv7ReadTOT") Then Return

        Try
            setPipeReference()
            ' Same wrapper order; only the roads target differs.
            roads.arduv7ReadTOT(Nothing)

        Catch Exception As ArgumentOutOfRangeException
            ' Error message and exit.
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(Exception)
        Catch Exception As Exception
            ' Error message and exit.
            debugPrintException(Exception)
        End Try

        ontop()

    End Sub

    <CommandMethod("arduv7DrainEditor")>
    Public Sub arduv7DrainEditor()
        Dim startUpResult As startUpResult = Module1.startUpResult.success
        If Not startUpChecks(True, True, False, False, startUpResult, "|CPR") Then Return
        If checkCommand("arduv7DrainEditor") Then Return

        Try
            setPipeReference()
            ' Same wrapper order; only the roads target differs.
            roads.arduv7DrainEditor(Nothing)

        Catch Exception As ArgumentOutOfRangeException
            ' Error message and exit.
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(Exception)
        Catch Exception As Exception
            ' Error message and exit.
            debugPrintException(Exception)
        End Try

        ontop()

    End Sub

    <CommandMethod("arduv7EditKerbDefaults")>
    Public Sub arduv7EditKerbDefaults()
        Dim startUpResult As startUpResult = Module1.startUpResult.success
        If Not startUpChecks(True, True, False, False, startUpResult, "|CPR") Then Return
        If checkCommand("arduv7EditKerbDefaults") Then Return

        Try
            setPipeReference()
            ' The only roads call in this file made with no arguments.
            roads.arduv7EditKerbDefaults()

        Catch Exception As ArgumentOutOfRangeException
            ' Error message and exit.
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(Exception)
        Catch Exception As Exception
            ' Error message and exit.
            debugPrintException(Exception)
        End Try

        ontop()

    End Sub

    <CommandMethod("arduv7PBResetLong")>
    Public Sub arduv7PBResetLong()
        ' As in arduv7SelectRoadAndEditDesign, declared with no initial value, so the enum's
        ' default is passed.
        Dim startUpResult As startUpResult
        ' Both reset commands call startUpChecks with the same flags and string as each other,
        ' unlike the rest of the file; the guard still ends the command on False.
        If Not startUpChecks(False, False, False, True, startUpResult, "|CRPS") Then Return
        If checkCommand("arduv7PBResetLong") Then Return

        Try
            setPipeReference()
            ' Runs only once both guards have passed, after setPipeReference.
            roads.arduv7PBResetLong(Nothing)

        Catch Exception As ArgumentOutOfRangeException
            ' Error message and exit.
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(Exception)
        Catch Exception As Exception
            ' Error message and exit.
            debugPrintException(Exception)
        End Try

        ontop()

    End Sub

    <CommandMethod("arduv7PBResetXsectPlottingParametersToDefaults")>
    Public Sub arduv7PBResetXsectPlottingParametersToDefaults()
        Dim startUpResult As startUpResult
        If Not startUpChecks(False, False, False, True, startUpResult, "|CRPS") Then Return
        If checkCommand("arduv7PBResetXsectPlottingParametersToDefaults") Then Return

        Try
            setPipeReference()
            ' Forwards with Nothing; failures are logged and ontop still follows.
            roads.arduv7PBResetXsectPlottingParametersToDefaults(Nothing)

        Catch Exception As ArgumentOutOfRangeException
            ' Error message and exit.
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(Exception)
        Catch Exception As Exception
            ' Error message and exit.
            debugPrintException(Exception)
        End Try

        ontop()

    End Sub

    <CommandMethod("arduv7TitleBlockEditor")>
    Public Sub arduv7TitleBlockEditor()
        Dim startUpResult As startUpResult = Module1.startUpResult.success
        If Not startUpChecks(True, True, False, False, startUpResult, "|CPR") Then Return
        If checkCommand("arduv7TitleBlockEditor") Then Return

        Try
            setPipeReference()
            ' Same wrapper order; only the roads target differs.
            roads.arduv7TitleBlockEditor(Nothing)

        Catch Exception As ArgumentOutOfRangeException
            ' Error message and exit.
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(Exception)
        Catch Exception As Exception
            ' Error message and exit.
            debugPrintException(Exception)
        End Try

        ' Last step of the final command, reached after the Try block as in every other command
        ' here.
        ontop()

    End Sub
#End If

End Class
