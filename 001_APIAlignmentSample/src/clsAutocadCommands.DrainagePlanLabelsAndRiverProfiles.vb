' Registers the drainage, labelling, house-connection and river-profile commands with the CAD
' host, and each one is a thin gate that hands its work to the drains or roads object. A typical
' command first calls startUpChecks with one of two fixed argument sets and stops if that returns
' False. It then stops if checkCommand, given the command's own name, returns True. Only then does
' it call setRoadReference, which just forwards to setPipeReference, and delegate the real work.
' The river-profile commands wrap that delegation in a Try block and end with clsACW.ontop;
' arduV7filereadwrite uses none of the gates. Option Compare Text makes string comparisons in this
' file case-insensitive.
Option Compare Text
Imports Teigha.DatabaseServices
Imports Bricscad.ApplicationServices
Imports Teigha.Runtime
Imports Teigha.Geometry
Imports Bricscad.EditorInput
Imports ardLibraries
Partial Public Class clsAutocadCommands
	<CommandMethod("arduV7DrainageExportCSV")>
	Public Sub arduV7DrainageExportCSV()
		' The argument set (True, True, False, False, Module1.startUpResult.success, "|CPR") is
		' used by every command up to arduV7LabelHouseConnectionsWithLevels; from
		' arduV7EditHouseConDetails onward the other set is used.
		If Not startUpChecks(True, True, False, False, Module1.startUpResult.success, "|CPR") Then
			Exit Sub
		End If
		' As in every command here, the literal passed to checkCommand is the same name as in the
		' CommandMethod attribute, so a renamed command needs both strings changed together; a
		' True result ends the command with nothing done.
		If checkCommand("arduV7DrainageExportCSV") Then
			Exit Sub
		End If
		' Because this runs only after both gates pass, a command refused by startUpChecks or
		' checkCommand never reaches setPipeReference or the drains call.
		setRoadReference()
		' The drains and roads calls in the plain commands have no Try block, so any exception
		' they raise leaves this method unhandled, unlike the river-profile commands at the end of
		' the file.
		drains.arduV7DrainageExportCSV()
	End Sub
	<CommandMethod("arduV7PlotPlanNew")>
	Public Sub arduV7PlotPlanNew()
		If Not startUpChecks(True, True, False, False, Module1.startUpResult.success, "|CPR") Then
			Exit Sub
		End If
		If checkCommand("arduV7PlotPlanNew") Then
			Exit Sub
		End If

		setRoadReference()
		drains.arduV7PlotPlanNew()
	End Sub
	<CommandMethod("arduv7PipePlanDrafting")>
	Public Sub arduv7PipePlanDrafting()
		If Not startUpChecks(True, True, False, False, Module1.startUpResult.success, "|CPR") Then
			Exit Sub
		End If
		If checkCommand("arduv7PipePlanDrafting") Then
			Exit Sub
		End If

		setRoadReference()
		' Both drafting commands share one drains routine; the Boolean is the only difference,
		' False here and True in arduv7PipePlanDraftingGLOBAL.
		drains.arduv7PipePlanDrafting(False)
	End Sub
	<CommandMethod("arduv7PipePlanDraftingGLOBAL")>
	Public Sub arduv7PipePlanDraftingGLOBAL()
		If Not startUpChecks(True, True, False, False, Module1.startUpResult.success, "|CPR") Then
			Exit Sub
		End If
		If checkCommand("arduv7PipePlanDraftingGLOBAL") Then
			Exit Sub
		End If

		setRoadReference()
		drains.arduv7PipePlanDrafting(True)
	End Sub
	<CommandMethod("arduV7PlotPlan")>
	Public Sub arduV7PlotPlan()
		If Not startUpChecks(True, True, False, False, Module1.startUpResult.success, "|CPR") Then
			Exit Sub
		End If
		If checkCommand("arduV7PlotPlan") Then
			Exit Sub
		End If

		setRoadReference()
		drains.arduV7PlotPlan()
	End Sub
	<CommandMethod("arduV7EditPipe")>
	Public Sub arduV7EditPipe()
		If Not startUpChecks(True, True, False, False, Module1.startUpResult.success, "|CPR") Then
			Exit Sub
		End If
		If checkCommand("arduV7EditPipe") Then
			Exit Sub
		End If

		setRoadReference()
		drains.arduV7EditPipe()
	End Sub
	<CommandMethod("arduV7NetworkPipeBypass")>
	Public Sub arduV7NetworkPipeBypass()
		If Not startUpChecks(True, True, False, False, Module1.startUpResult.success, "|CPR") Then
			Exit Sub
		End If
		If checkCommand("arduV7NetworkPipeBypass") Then
			Exit Sub
		End If

		setRoadReference()
		drains.arduV7NetworkPipeBypass()
	End Sub
	<CommandMethod("arduV7SpecifyDrainageInflows")>
	Public Sub arduV7SpecifyDrainageInflows()
		If Not startUpChecks(True, True, False, False, Module1.startUpResult.success, "|CPR") Then
			Exit Sub
		End If
		If checkCommand("arduV7SpecifyDrainageInflows") Then
			Exit Sub
		End If

		setRoadReference()
		drains.arduV7SpecifyDrainageInflows()
	End Sub
	<CommandMethod("arduV7SpecifyBypass")>
	Public Sub arduV7SpecifyBypass()
		If Not startUpChecks(True, True, False, False, Module1.startUpResult.success, "|CPR") Then
			Exit Sub
		End If
		If checkCommand("arduV7SpecifyBypass") Then
			Exit Sub
		End If

		setRoadReference()
		drains.arduV7SpecifyBypass()
	End Sub
	<CommandMethod("arduV7ResizePipes")>
	Public Sub arduV7ResizePipes()
		If Not startUpChecks(True, True, False, False, Module1.startUpResult.success, "|CPR") Then
			Exit Sub
		End If
		If checkCommand("arduV7ResizePipes") Then
			Exit Sub
		End If

		setRoadReference()
		drains.arduV7ResizePipes()
	End Sub
	<CommandMethod("arduV7RotatePITSymbol")>
	Public Sub arduV7RotatePITSymbol()
		If Not startUpChecks(True, True, False, False, Module1.startUpResult.success, "|CPR") Then
			Exit Sub
		End If
		If checkCommand("arduV7RotatePITSymbol") Then
			Exit Sub
		End If

		setRoadReference()
		drains.arduV7RotatePITSymbol()
	End Sub
	<CommandMethod("arduV7SetEditCurvedRadius")>
	Public Sub arduV7SetEditCurvedRadius()
		If Not startUpChecks(True, True, False, False, Module1.startUpResult.success, "|CPR") Then
			Exit Sub
		End If
		If checkCommand("arduV7SetEditCurvedRadius") Then
			Exit Sub
		End If

		setRoadReference()
		drains.arduV7SetEditCurvedRadius()
	End Sub
	<CommandMethod("arduV7specifyNormalBackfill")>
	Public Sub arduV7specifyNormalBackfill()
		If Not startUpChecks(True, True, False, False, Module1.startUpResult.success, "|CPR") Then
			Exit Sub
		End If
		If checkCommand("arduV7specifyNormalBackfill") Then
			Exit Sub
		End If

		setRoadReference()
		drains.arduV7specifyNormalBackfill()
	End Sub
	<CommandMethod("arduV7DeleteNormalBackFIll")>
	Public Sub arduV7DeleteNormalBackFIll()
		If Not startUpChecks(True, True, False, False, Module1.startUpResult.success, "|CPR") Then
			Exit Sub
		End If
		If checkCommand("arduV7DeleteNormalBackFIll") Then
			Exit Sub
		End If

		setRoadReference()
		drains.arduV7DeleteNormalBackFIll()
	End Sub
	<CommandMethod("arduV7computeDrVols")>
	Public Sub arduV7computeDrVols()
		If Not startUpChecks(True, True, False, False, Module1.startUpResult.success, "|CPR") Then
			Exit Sub
		End If
		If checkCommand("arduV7computeDrVols") Then
			Exit Sub
		End If

		setRoadReference()
		drains.arduV7computeDrVols()
	End Sub

	<CommandMethod("arduV7HouseOffsetsInHouseConnections")>
	Public Sub arduV7HouseOffsetsInHouseConnections()
		If Not startUpChecks(True, True, False, False, Module1.startUpResult.success, "|CPR") Then
			Exit Sub
		End If
		If checkCommand("arduV7HouseOffsetsInHouseConnections") Then
			Exit Sub
		End If

		setRoadReference()
		' The string argument is the only difference from the DRAINAGE variant below, which passes
		' "Pipe-House-Drainage" into the same drains method.
		drains.arduV7HouseOffsetsInHouseConnections("Pipe-House")

	End Sub
	<CommandMethod("arduV7HouseOffsetsInHouseConnectionsDRAINAGE")>
	Public Sub arduV7HouseOffsetsInHouseConnectionsDRAINAGE()
		If Not startUpChecks(True, True, False, False, Module1.startUpResult.success, "|CPR") Then
			Exit Sub
		End If
		If checkCommand("arduV7HouseOffsetsInHouseConnectionsDRAINAGE") Then
			Exit Sub
		End If

		setRoadReference()
		drains.arduV7HouseOffsetsInHouseConnections("Pipe-House-Drainage")

	End Sub

	<CommandMethod("arduV7WriteToPCDrainsNew")>
	Public Sub arduV7WriteToPCDrainsNew()
		If Not startUpChecks(True, True, False, False, Module1.startUpResult.success, "|CPR") Then
			Exit Sub
		End If
		If checkCommand("arduV7WriteToPCDrainsNew") Then
			Exit Sub
		End If

		setRoadReference()
		drains.arduV7WriteToPCDrainsNew()

	End Sub
	<CommandMethod("arduV7writeToDrainsNew")>
	Public Sub arduV7writeToDrainsNew()
		If Not startUpChecks(True, True, False, False, Module1.startUpResult.success, "|CPR") Then
			Exit Sub
		End If
		If checkCommand("arduV7writeToDrainsNew") Then
			Exit Sub
		End If

		setRoadReference()
		drains.arduV7writeToDrainsNew()

	End Sub

	<CommandMethod("arduV7Overflows")>
	Public Sub arduV7Overflows()
		If Not startUpChecks(True, True, False, False, Module1.startUpResult.success, "|CPR") Then
			Exit Sub
		End If

		If checkCommand("arduV7Overflows") Then
			Exit Sub
		End If

		setRoadReference()
		' The command name and the called method differ in the case of the "v"; Visual Basic
		' identifiers are case-insensitive, so the call still resolves.
		drains.arduv7Overflows()
	End Sub

	''' <summary>
	''' Runs without startUpChecks, checkCommand or setRoadReference; it reads a user-picked file
	''' and writes the same lines back, repeating that a chosen number of times and naming the pass
	''' on which the first error occurred.
	''' </summary>
	<CommandMethod("arduV7filereadwrite")>
	Public Sub arduV7filereadwrite()
		Dim tempDirectory As String = zdat.filePaths.tempDirectory
		' The file dialog opens in the temp directory from zdat.filePaths; the result is trimmed,
		' so a name of only spaces counts as blank.
		Dim txsFilename As String = Trim(oFD(tempDirectory, "*.*", "", "Pick a file"))
		' A blank name ends the command silently, with no message and no file touched.
		If txsFilename = "" Then
			Exit Sub
		End If

		Dim repeatText As String = Trim(myInputBox("Repeat number", 100, Nothing))
		' A blank count also ends the command before any file is opened, as does one that is not a
		' number or lies outside the Integer range.
		If repeatText = "" Then
			Exit Sub
		End If
		' The range test works on the absolute value, so "-2147483648" is refused even though it
		' fits an Integer; zero and other negative counts pass the test, run the loop zero times
		' and go straight to "OK".
		If Not IsNumeric(repeatText) OrElse Math.Abs(CDbl(repeatText)) > Integer.MaxValue Then
			Exit Sub
		End If

		Dim myArrayFromFile() As String
		Dim myArray As New List(Of String)

		Dim ct As Integer
		' CInt rounds halves to the nearest even number, so a count of "2.5" gives 2 passes and
		' "3.5" gives 4.
		For ct = 1 To CInt(repeatText)
			Try
				' The whole file is read again on every pass, so each pass reads back exactly what
				' the previous pass wrote.
				myArrayFromFile = IO.File.ReadAllLines(txsFilename)
			Catch ex As Exception
				' ct is the number of the failing pass, so "Read error after 3" means passes 1 and
				' 2 finished and the file holds what pass 2 wrote.
				MsgBox("Read error after " & ct)
				debugPrintException(ex)
				Exit Sub
			End Try

			' Clearing first keeps the list to one pass of lines; without it a 10-line file would
			' be written back as 20 lines on pass 2, 30 on pass 3, and so on.
			myArray.Clear()
			myArray.AddRange(myArrayFromFile)

			Try
				' WriteAllLines ends every line, the last included, with a line terminator, so a
				' file without a final newline gains one on the first pass and stays the same
				' after that.
				IO.File.WriteAllLines(txsFilename, myArray)
			Catch ex As Exception
				' A write failure also stops the loop at once; any earlier passes have already
				' replaced the file.
				MsgBox("Write error after " & ct)
				debugPrintException(ex)

				Exit Sub
			End Try

		Next
		' Reached only when every pass read and wrote without an exception, or when the count was
		' below 1.
		MsgBox("OK")
	End Sub

	<CommandMethod("arduV7ComputeClashes")>
	Public Sub arduV7ComputeClashes()
		If Not startUpChecks(True, True, False, False, Module1.startUpResult.success, "|CPR") Then
			Exit Sub
		End If
		If checkCommand("arduV7ComputeClashes") Then
			Exit Sub
		End If

		setRoadReference()
		drains.arduV7ComputeClashes()
	End Sub
	<CommandMethod("arduV7ReadFromDrains")>
	Public Sub arduV7ReadFromDrains()
		If Not startUpChecks(True, True, False, False, Module1.startUpResult.success, "|CPR") Then
			Exit Sub
		End If
		If checkCommand("arduV7ReadFromDrains") Then
			Exit Sub
		End If

		setRoadReference()
		drains.arduV7ReadFromDrains()
	End Sub
	<CommandMethod("arduV7drainMovePitOntoExistingPit")>
	Public Sub arduV7drainMovePitOntoExistingPit()
		If Not startUpChecks(True, True, False, False, Module1.startUpResult.success, "|CPR") Then
			Exit Sub
		End If
		If checkCommand("arduV7drainMovePitOntoExistingPit") Then
			Exit Sub
		End If

		setRoadReference()
		drains.arduV7drainMovePitOntoExistingPit()
	End Sub

	<CommandMethod("arduV7CreateServicesByPickAndEdit")>
	Public Sub arduV7CreateServicesByPickAndEdit()
		If Not startUpChecks(True, True, False, False, Module1.startUpResult.success, "|CPR") Then
			Exit Sub
		End If
		If checkCommand("arduV7CreateServicesByPickAndEdit") Then
			Exit Sub
		End If

		setRoadReference()
		drains.arduV7CreateServicesByPickAndEdit()
	End Sub
	<CommandMethod("arduv7ArrangeNetworks")>
	Public Sub arduv7ArrangeNetworks()
		If Not startUpChecks(True, True, False, False, Module1.startUpResult.success, "|CPR") Then
			Exit Sub
		End If
		If checkCommand("arduv7ArrangeNetworks") Then
			Exit Sub
		End If

		setRoadReference()
		drains.arduv7ArrangeNetworks()
	End Sub


	<CommandMethod("arduV7PitLabellingStyles")>
	Public Sub arduV7PitLabellingStyles()
		If Not startUpChecks(True, True, False, False, Module1.startUpResult.success, "|CPR") Then
			Exit Sub
		End If
		If checkCommand("arduV7PitLabellingStyles") Then
			Exit Sub
		End If

		setRoadReference()
		drains.arduV7PitLabellingStyles()
	End Sub

	<CommandMethod("arduV7NetworkLabellingSettings")>
	Public Sub arduV7NetworkLabellingSettings()
		If Not startUpChecks(True, True, False, False, Module1.startUpResult.success, "|CPR") Then
			Exit Sub
		End If
		If checkCommand("arduV7NetworkLabellingSettings") Then
			Exit Sub
		End If

		setRoadReference()
		' Passes Nothing as the single argument; what that leaves unset is decided inside the
		' drains method.
		drains.arduV7NetworkLabellingSettings(Nothing)
	End Sub
	<CommandMethod("arduV7LineNumberingSystem")>
	Public Sub arduV7LineNumberingSystem()
		If Not startUpChecks(True, True, False, False, Module1.startUpResult.success, "|CPR") Then
			Exit Sub
		End If
		If checkCommand("arduV7LineNumberingSystem") Then
			Exit Sub
		End If

		setRoadReference()
		drains.arduV7LineNumberingSystem()
	End Sub
	<CommandMethod("arduV7EditPipeLabels")>
	Public Sub arduV7EditPipeLabels()
		If Not startUpChecks(True, True, False, False, Module1.startUpResult.success, "|CPR") Then
			Exit Sub
		End If

		If checkCommand("arduV7EditPipeLabels") Then
			Exit Sub
		End If

		setRoadReference()
		drains.arduV7EditPipeLabels()
	End Sub

	<CommandMethod("arduV7NetworkLineNumberingSystem")>
	Public Sub arduV7NetworkLineNumberingSystem()
		If Not startUpChecks(True, True, False, False, Module1.startUpResult.success, "|CPR") Then
			Exit Sub
		End If
		If checkCommand("arduV7NetworkLineNumberingSystem") Then
			Exit Sub
		End If

		setRoadReference()
		drains.arduV7NetworkLineNumberingSystem()
	End Sub

	<CommandMethod("arduV7PlotItemCategories")>
	Public Sub arduV7PlotItemCategories()
		If Not startUpChecks(True, True, False, False, Module1.startUpResult.success, "|CPR") Then
			Exit Sub
		End If
		If checkCommand("arduV7PlotItemCategories") Then
			Exit Sub
		End If

		setRoadReference()
		drains.arduV7PlotItemCategories()
	End Sub

	<CommandMethod("arduV7UpdateReports")>
	Public Sub arduV7UpdateReports()
		If Not startUpChecks(True, True, False, False, Module1.startUpResult.success, "|CPR") Then
			Exit Sub
		End If
		If checkCommand("arduV7UpdateReports") Then
			Exit Sub
		End If

		setRoadReference()
		drains.arduV7UpdateReports()
	End Sub

	<CommandMethod("arduV7HouseConnectionReport")>
	Public Sub arduV7HouseConnectionReport()
		If Not startUpChecks(True, True, False, False, Module1.startUpResult.success, "|CPR") Then
			Exit Sub
		End If
		If checkCommand("arduV7HouseConnectionReport") Then
			Exit Sub
		End If

		setRoadReference()
		drains.arduV7HouseConnectionReport()
	End Sub

	<CommandMethod("arduV7HouseConnectionTable")>
	Public Sub arduV7HouseConnectionTable()
		If Not startUpChecks(True, True, False, False, Module1.startUpResult.success, "|CPR") Then
			Exit Sub
		End If
		If checkCommand("arduV7HouseConnectionTable") Then
			Exit Sub
		End If

		setRoadReference()
		drains.arduV7HouseConnectionTable()
	End Sub

	''' <summary>
	''' Skips checkCommand and calls roads.testMText rather than a drains method, but still runs the
	''' startup gate and setRoadReference first.
	''' </summary>
	<CommandMethod("arduV7TestRAMSize")>
	Public Sub arduV7TestRAMSize()
		If Not startUpChecks(True, True, False, False, Module1.startUpResult.success, "|CPR") Then
			Exit Sub
		End If

		setRoadReference()
		roads.testMText()

	End Sub
	<CommandMethod("arduV7LabelHouseConnectionsWithLevels")>
	Public Sub arduV7LabelHouseConnectionsWithLevels()
		If Not startUpChecks(True, True, False, False, Module1.startUpResult.success, "|CPR") Then
			Exit Sub
		End If
		If checkCommand("arduV7LabelHouseConnectionsWithLevels") Then
			Exit Sub
		End If

		setRoadReference()
		drains.arduV7LabelHouseConnectionsWithLevels()
	End Sub

	<CommandMethod("arduV7EditHouseConDetails")>
	Public Sub arduV7EditHouseConDetails()
		' The second argument set starts here and is used to the end of the file: it passes
		' Nothing in place of Module1.startUpResult.success and "|CRP" as the last string.
		If Not startUpChecks(False, False, False, True, Nothing, "|CRP") Then
			Exit Sub
		End If
		If checkCommand("arduV7EditHouseConDetails") Then
			Exit Sub
		End If

		setRoadReference()
		drains.arduV7EditHouseConDetails()
	End Sub

	<CommandMethod("arduV7ZoomPit")>
	Public Sub arduV7ZoomPit()
		If Not startUpChecks(False, False, False, True, Nothing, "|CRP") Then
			Exit Sub
		End If
		If checkCommand("arduV7ZoomPit") Then
			Exit Sub
		End If

		setRoadReference()
		drains.arduV7ZoomPit()
	End Sub
	<CommandMethod("arduV7ZoomNetwork")>
	Public Sub arduV7ZoomNetwork()
		If Not startUpChecks(False, False, False, True, Nothing, "|CRP") Then
			Exit Sub
		End If
		If checkCommand("arduV7ZoomNetwork") Then
			Exit Sub
		End If

		setRoadReference()
		drains.arduV7ZoomNetwork()
	End Sub
	<CommandMethod("arduV7NoNetwork")>
	Public Sub arduV7NoNetwork()
		If Not startUpChecks(False, False, False, True, Nothing, "|CRP") Then
			Exit Sub
		End If
		If checkCommand("arduV7NoNetwork") Then
			Exit Sub
		End If

		setRoadReference()
		drains.arduV7NoNetwork()
	End Sub
	<CommandMethod("arduV7CheckDeletedPits")>
	Public Sub arduV7CheckDeletedPits()
		If Not startUpChecks(False, False, False, True, Nothing, "|CRP") Then
			Exit Sub
		End If
		If checkCommand("arduV7CheckDeletedPits") Then
			Exit Sub
		End If

		setRoadReference()
		drains.arduV7CheckDeletedPits()
	End Sub
	<CommandMethod("arduV7ResetARDDrainage")>
	Public Sub arduV7ResetARDDrainage()
		If Not startUpChecks(False, False, False, True, Nothing, "|CRP") Then
			Exit Sub
		End If
		If checkCommand("arduV7ResetARDDrainage") Then
			Exit Sub
		End If

		setRoadReference()
		drains.arduV7ResetARDDrainage()
	End Sub
	<CommandMethod("arduV7ARR1987New")>
	Public Sub arduV7ARR1987New()
		If Not startUpChecks(False, False, False, True, Nothing, "|CRP") Then
			Exit Sub
		End If
		If checkCommand("arduV7ARR1987New") Then
			Exit Sub
		End If

		setRoadReference()
		drains.arduV7ARR1987New()
	End Sub
	<CommandMethod("arduv7TestMSpace")>
	Public Sub arduv7TestMSpace()
		If Not startUpChecks(False, False, False, True, Nothing, "|CRP") Then
			Exit Sub
		End If
		If checkCommand("arduv7TestMSpace") Then
			Exit Sub
		End If

		setRoadReference()
		drains.arduv7TestMSpace()
	End Sub

	<CommandMethod("arduV7TestStationOffset")>
	Public Sub arduV7TestStationOffset()
		If Not startUpChecks(False, False, False, True, Nothing, "|CRP") Then
			Exit Sub
		End If
		If checkCommand("arduV7TestStationOffset") Then
			Exit Sub
		End If

		' Unlike the other commands, there is no setRoadReference call before this roads call, so
		' this command does not run setPipeReference itself.
		roads.arduv7TestStationOffset()
	End Sub

	''' <summary>
	''' Only forwards to setPipeReference; the river-profile commands below call setPipeReference
	''' directly, which has the same effect.
	''' </summary>
	Private Sub setRoadReference()
		setPipeReference()
	End Sub



#Region "RiverProfile"

	<CommandMethod("arduv7CreateRiverProfile")>
	Public Sub arduv7CreateRiverProfile()
		If Not startUpChecks(False, False, False, True, Nothing, "|CRP") Then
			Exit Sub
		End If
		If checkCommand("arduv7CreateRiverProfile") Then
			Exit Sub
		End If

		' The Try covers both setPipeReference and the roads call, so an exception from either one
		' is caught here.
		Try
			setPipeReference()
			roads.arduv7CreateRiverProfile(Nothing)
		Catch ex As ArgumentOutOfRangeException
			MsgBox("Initialisation Error", , "Civil Site Design")
			debugPrintException(ex)
		Catch ex As Exception
			debugPrintException(ex)
		End Try

		' Runs after the Try whether the delegation succeeded or threw, but not when startUpChecks
		' or checkCommand ended the command early.
		clsACW.ontop()
	End Sub

	<CommandMethod("arduv7HecOverBank")>
	Public Sub arduv7HecOverBank()
		If Not startUpChecks(False, False, False, True, Nothing, "|CRP") Then
			Exit Sub
		End If
		If checkCommand("arduv7HecOverBank") Then
			Exit Sub
		End If

		Try
			setPipeReference()
			' Same pattern as arduv7CreateRiverProfile, with the same two catch paths, but
			' roads.HecOverBankP takes no argument.
			roads.HecOverBankP()

		Catch ex As ArgumentOutOfRangeException
			MsgBox("Initialisation Error", , "Civil Site Design")
			debugPrintException(ex)
		Catch ex As Exception
			debugPrintException(ex)
		End Try

		' As in the other river-profile commands, this runs even after a caught exception.
		clsACW.ontop()
	End Sub

	<CommandMethod("arduv7HecRead")>
	Public Sub arduv7HecRead()
		If Not startUpChecks(False, False, False, True, Nothing, "|CRP") Then
			Exit Sub
		End If
		If checkCommand("arduv7HecRead") Then
			Exit Sub
		End If

		Try
			setPipeReference()
			' The same pattern again, delegating to roads.HecReadP and ending with clsACW.ontop.
			roads.HecReadP()

		Catch ex As ArgumentOutOfRangeException
			MsgBox("Initialisation Error", , "Civil Site Design")
			debugPrintException(ex)
		Catch ex As Exception
			debugPrintException(ex)
		End Try

		clsACW.ontop()
	End Sub


#End Region


End Class
