' Registers a set of AutoCAD commands on the partial clsAutocadCommands class, each a thin wrapper
' that hands the real work to a method of the same name on the roads object. Every wrapper follows
' one fixed order: startUpChecks must return True, then checkCommand must return False, and only
' then do setPipeReference and the roads call run inside a Try. An ArgumentOutOfRangeException
' shows an "Initialisation Error" message box and is logged, while any other exception is only
' logged. clsACW.ontop runs after the Try on every path that got past the two guards, whether or
' not the work threw.
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput
Imports Teigha.Runtime
Imports ardLibraries

Imports System.Windows.Forms

Partial Public Class clsAutocadCommands

    ''' <summary>
    ''' The CommandMethod attribute string is the name typed at the command line, and the same
    ''' string is passed to checkCommand below, so renaming a command means changing both places to
    ''' match.
    ''' </summary>
    <CommandMethod("arduv7ReportVCData")> Public Sub arduv7ReportVCData()
        ' The four flags are positional. Most wrappers here pass True, True, False, False, and the
        ' two that differ are noted where they occur. A False result ends the command at once, so
        ' clsACW.ontop is skipped as well.
        If Not startUpChecks(True, True, False, False) Then Exit Sub
        ' This check has the opposite sense to startUpChecks: a True result aborts the command,
        ' again before clsACW.ontop.
        If checkCommand("arduv7ReportVCData") Then Exit Sub
        Try
            ' setPipeReference is called inside the Try and ahead of the roads call, so an
            ' exception it throws is reported through the same Catch clauses as the work itself,
            ' and the roads method never runs.
            setPipeReference()
            ' VB resolves identifiers without regard to case, so arduV7ReportVCData binds to the
            ' same roads member whichever casing is written. Several wrappers below mix v and V in
            ' the same way.
            roads.arduV7ReportVCData()
        Catch ex As ArgumentOutOfRangeException
            ' This clause must stay ahead of the general Exception clause. Catch clauses are tried
            ' in order, and Exception would otherwise also catch ArgumentOutOfRangeException, so
            ' the message box would never appear.
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(ex)
        Catch ex As Exception
            ' Other exceptions are logged without any message box, so from the user's side the
            ' command simply ends.
            debugPrintException(ex)
        End Try
        ' Reached after success and after either Catch, because neither handler rethrows.
        clsACW.ontop()
    End Sub

    <CommandMethod("arduv7TestSuperSurface")> Public Sub arduv7TestSuperSurface()
        If Not startUpChecks(True, True, False, False) Then Exit Sub
        If checkCommand("arduv7TestSuperSurface") Then Exit Sub
        Try
            setPipeReference()
            ' Same guard, set-up and error handling as the wrapper above. Only the roads method
            ' and the command name change.
            roads.arduv7TestSuperSurface()
        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(ex)
        Catch ex As Exception
            debugPrintException(ex)
        End Try
        clsACW.ontop()
    End Sub

    <CommandMethod("arduv7TestORSectPlot")> Public Sub arduv7TestORSectPlot()
        If Not startUpChecks(True, True, False, False) Then Exit Sub
        If checkCommand("arduv7TestORSectPlot") Then Exit Sub
        Try
            setPipeReference()
            roads.arduv7TestORSectPlot()
        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(ex)
        Catch ex As Exception
            debugPrintException(ex)
        End Try
        clsACW.ontop()
    End Sub

    <CommandMethod("arduv7ReportRoadWidths")> Public Sub arduv7ReportRoadWidths()
        If Not startUpChecks(True, True, False, False) Then Exit Sub
        If checkCommand("arduv7ReportRoadWidths") Then Exit Sub
        Try
            setPipeReference()
            ' The command is spelled with a lower-case v and the roads call with an upper-case V.
            ' Both bind to the same member because lookup ignores case.
            roads.arduV7ReportRoadWidths()
        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(ex)
        Catch ex As Exception
            debugPrintException(ex)
        End Try
        clsACW.ontop()
    End Sub

    <CommandMethod("arduv7ReportStepVolumes")> Public Sub arduv7ReportStepVolumes()
        If Not startUpChecks(True, True, False, False) Then Exit Sub
        If checkCommand("arduv7ReportStepVolumes") Then Exit Sub
        Try
            setPipeReference()
            roads.arduV7ReportStepVolumes()
        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(ex)
        Catch ex As Exception
            debugPrintException(ex)
        End Try
        clsACW.ontop()
    End Sub

    ''' <summary>
    ''' The flags and handling match the standard pattern, so this command is gated by the same
    ''' start-up conditions as the report commands above it.
    ''' </summary>
    <CommandMethod("arduv7TemporarySettings")> Public Sub arduv7TemporarySettings()
        If Not startUpChecks(True, True, False, False) Then Exit Sub
        If checkCommand("arduv7TemporarySettings") Then Exit Sub
        Try
            setPipeReference()
            roads.arduv7TemporarySettings()
        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(ex)
        Catch ex As Exception
            debugPrintException(ex)
        End Try
        clsACW.ontop()
    End Sub

    ''' <summary>
    ''' The blank line before the roads call does not change the order: setPipeReference still runs
    ''' first, inside the Try.
    ''' </summary>
    <CommandMethod("arduv7MaterialsByInterpolation")> Public Sub arduv7MaterialsByInterpolation()
        If Not startUpChecks(True, True, False, False) Then Exit Sub
        If checkCommand("arduv7MaterialsByInterpolation") Then Exit Sub
        Try
            setPipeReference()

            roads.arduv7MaterialsByInterpolation()
        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(ex)
        Catch ex As Exception
            debugPrintException(ex)
        End Try
        clsACW.ontop()
    End Sub

    <CommandMethod("arduv7MaterialsByChainage")> Public Sub arduv7MaterialsByChainage()
        If Not startUpChecks(True, True, False, False) Then Exit Sub
        If checkCommand("arduv7MaterialsByChainage") Then Exit Sub
        Try
            setPipeReference()
            roads.arduV7MaterialsByChainage()
        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(ex)
        Catch ex As Exception
            debugPrintException(ex)
        End Try
        clsACW.ontop()
    End Sub

    ''' <summary>
    ''' The command string keeps its mixed casing exactly as written, and checkCommand receives that
    ''' identical text. The roads call arduV7ReadCSVFile differs from the wrapper name only in
    ''' letter case.
    ''' </summary>
    <CommandMethod("arduv7ReadcSVFile")> Public Sub arduv7ReadcSVFile()
        If Not startUpChecks(True, True, False, False) Then Exit Sub
        If checkCommand("arduv7ReadcSVFile") Then Exit Sub
        Try
            setPipeReference()
            roads.arduV7ReadCSVFile()
        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(ex)
        Catch ex As Exception
            debugPrintException(ex)
        End Try
        clsACW.ontop()
    End Sub

    <CommandMethod("arduv7SubgradeLengths")> Public Sub arduv7SubgradeLengths()
        If Not startUpChecks(True, True, False, False) Then Exit Sub
        If checkCommand("arduv7SubgradeLengths") Then Exit Sub
        Try
            setPipeReference()
            roads.arduv7SubgradeLengths()
        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(ex)
        Catch ex As Exception
            debugPrintException(ex)
        End Try
        clsACW.ontop()
    End Sub

    ''' <summary>
    ''' Follows the standard pattern: the attribute name, the checkCommand argument and the roads
    ''' member all share one spelling.
    ''' </summary>
    <CommandMethod("arduv7Exp")> Public Sub arduv7Exp()
        If Not startUpChecks(True, True, False, False) Then Exit Sub
        If checkCommand("arduv7Exp") Then Exit Sub
        Try
            setPipeReference()
            roads.arduv7Exp()
        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(ex)
        Catch ex As Exception
            debugPrintException(ex)
        End Try
        clsACW.ontop()
    End Sub

    <CommandMethod("arduV7importLayers")> Public Sub arduV7importLayers()
        If Not startUpChecks(True, True, False, False) Then Exit Sub
        If checkCommand("arduV7importLayers") Then Exit Sub
        Try
            setPipeReference()
            roads.arduV7importLayers()
        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(ex)
        Catch ex As Exception
            debugPrintException(ex)
        End Try
        clsACW.ontop()
    End Sub

    <CommandMethod("arduv7ALignmentCheck")> Public Sub arduv7ALignmentCheck()
        ' The first startUpChecks flag is False here, unlike the standard True, True, False,
        ' False, so this command passes under a different combination of start-up conditions than
        ' its neighbours.
        If Not startUpChecks(False, True, False, False) Then Exit Sub
        If checkCommand("arduv7ALignmentCheck") Then Exit Sub
        Try
            setPipeReference()
            roads.arduv7ALignmentCheck()
        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(ex)
        Catch ex As Exception
            debugPrintException(ex)
        End Try
        clsACW.ontop()
    End Sub

    <CommandMethod("arduv7DTMVolumes")> Public Sub arduv7DTMVolumes()
        ' The only wrapper in this class that passes True in the fourth position, with False in
        ' the first two. Callers relying on the standard gate should not copy these flags.
        If Not startUpChecks(False, False, False, True) Then Exit Sub
        If checkCommand("arduv7DTMVolumes") Then Exit Sub
        Try
            setPipeReference()
            roads.arduv7DTMVolumes()
        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(ex)
        Catch ex As Exception
            debugPrintException(ex)
        End Try
        clsACW.ontop()
    End Sub

    ''' <summary>
    ''' Uses the standard flags. An out-of-range argument raised anywhere inside the Try, including
    ''' from setPipeReference, produces the same "Initialisation Error" message.
    ''' </summary>
    <CommandMethod("arduv7OffRamps")> Public Sub arduv7OffRamps()
        If Not startUpChecks(True, True, False, False) Then Exit Sub
        If checkCommand("arduv7OffRamps") Then Exit Sub
        Try
            setPipeReference()
            roads.arduv7OffRamps()
        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(ex)
        Catch ex As Exception
            debugPrintException(ex)
        End Try
        clsACW.ontop()
    End Sub

    ''' <summary>
    ''' The upper-case command string is passed unchanged to checkCommand, keeping it identical to
    ''' the attribute text.
    ''' </summary>
    <CommandMethod("ARDUv7pbDeleteLayers")> Public Sub ARDUv7pbDeleteLayers()
        If Not startUpChecks(True, True, False, False) Then Exit Sub
        If checkCommand("ARDUv7pbDeleteLayers") Then Exit Sub
        Try
            setPipeReference()
            roads.ARDUv7pbDeleteLayers()
        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(ex)
        Catch ex As Exception
            debugPrintException(ex)
        End Try
        clsACW.ontop()
    End Sub


    ''' <summary>
    ''' None of these subs returns a value. Prompts and results come from the roads method, and the
    ''' wrapper only decides whether it runs and how a failure is reported.
    ''' </summary>
    <CommandMethod("arduv7VCMaker")> Public Sub arduv7VCMaker()
        If Not startUpChecks(True, True, False, False) Then Exit Sub
        If checkCommand("arduv7VCMaker") Then Exit Sub
        Try
            setPipeReference()
            roads.arduv7VCMaker()
        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(ex)
        Catch ex As Exception
            debugPrintException(ex)
        End Try
        clsACW.ontop()
    End Sub

    <CommandMethod("arduv7PBVersion")> Public Sub arduv7PBVersion()
        If Not startUpChecks(True, True, False, False) Then Exit Sub
        If checkCommand("arduv7PBVersion") Then Exit Sub
        Try
            setPipeReference()
            roads.arduv7PBVersion()
        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(ex)
        Catch ex As Exception
            debugPrintException(ex)
        End Try
        clsACW.ontop()
    End Sub

    ''' <summary>
    ''' Same guard order as the others. If checkCommand returns True, roads.arduv7SetChainageRange
    ''' is never reached.
    ''' </summary>
    <CommandMethod("arduv7SetChainageRange")> Public Sub arduv7SetChainageRange()
        If Not startUpChecks(True, True, False, False) Then Exit Sub
        If checkCommand("arduv7SetChainageRange") Then Exit Sub
        Try
            setPipeReference()
            roads.arduv7SetChainageRange()
        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(ex)
        Catch ex As Exception
            debugPrintException(ex)
        End Try
        clsACW.ontop()
    End Sub


    <CommandMethod("arduv7NewSections")> Public Sub arduv7NewSections()
        If Not startUpChecks(True, True, False, False) Then Exit Sub
        If checkCommand("arduv7NewSections") Then Exit Sub
        Try
            setPipeReference()
            roads.arduv7NewSections()
        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(ex)
        Catch ex As Exception
            debugPrintException(ex)
        End Try
        clsACW.ontop()
    End Sub

    ''' <summary>
    ''' The final wrapper repeats the standard pattern.
    ''' </summary>
    <CommandMethod("arduv7MoveEverything")> Public Sub arduv7MoveEverything()
        If Not startUpChecks(True, True, False, False) Then Exit Sub
        If checkCommand("arduv7MoveEverything") Then Exit Sub
        Try
            setPipeReference()
            ' Any exception from this call is caught by one of the two Catch clauses below, and
            ' neither rethrows, so control always reaches clsACW.ontop afterwards.
            roads.arduv7MoveEverything()
        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(ex)
        Catch ex As Exception
            debugPrintException(ex)
        End Try
        clsACW.ontop()
    End Sub

End Class
