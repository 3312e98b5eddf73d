' Provides BricsCAD command entry points that hand their work to the roads object, and in two
' cases to drains as well, plus a helper that places a locked paper-space viewport. Every command
' wrapper opens the same way: it calls startUpChecks with a flag set and a mode string, then
' checkCommand, then setPipeReference, and finally calls the matching roads method with Nothing.
' Most wrappers catch ArgumentOutOfRangeException and show it as an initialisation message box,
' while any other exception is only passed to debugPrintException. Most wrappers also call
' clsACW.ontop once they finish. createViewport is separate from this pattern: it takes its own
' document lock and transaction.
Option Explicit On
Imports ardLibraries
Imports ardDrainage
Imports CSDIFCExport
Imports ardRoads
Imports Bricscad.Core
Imports Bricscad.EditorInput
Imports Bricscad.Colors
Imports Bricscad.ApplicationServices
Imports Teigha.ApplicationServices
Imports Teigha.DatabaseServices
Imports Teigha.Geometry
Imports Teigha.Runtime

Partial Public Class clsAutocadCommands
#Region "Viewport Commands"
    ''' <summary>
    ''' Builds one viewport from a clsARDViewport layout. xtrans and ytrans shift only the position
    ''' on paper, not the model view, so one layout can be placed at several offsets. For example,
    ''' cenxOnPaper 100 with xtrans 420 puts the viewport centre at x = 520, while the same model
    ''' middle is still shown.
    ''' </summary>
    Public Sub createViewport(vportlocation As clsARDViewport, xtrans As Double, ytrans As Double, xdatastring As String)
        Dim acDoc As Bricscad.ApplicationServices.Document = Bricscad.ApplicationServices.Application.DocumentManager.MdiActiveDocument
        Dim acCurDb As Database
        acCurDb = acDoc.Database

        ' Writing to the database from code needs the document lock. The nested Using blocks
        ' release the lock and dispose of the transaction even on error, and a transaction
        ' disposed without Commit discards its changes.
        Using acLckDoc As DocumentLock = Bricscad.ApplicationServices.Application.DocumentManager.MdiActiveDocument.LockDocument()
            Using acTrans As Teigha.DatabaseServices.Transaction = acCurDb.TransactionManager.StartTransaction()
                Dim acBlkTbl As Teigha.DatabaseServices.BlockTable
                acBlkTbl = acTrans.GetObject(acCurDb.BlockTableId,
                                          OpenMode.ForRead)

                Dim acBlkTblRec As Teigha.DatabaseServices.BlockTableRecord
                ' The paper-space block record is opened for write because the new viewport is
                ' appended to it. This is the block of the layout that is current when the
                ' transaction runs.
                acBlkTblRec = acTrans.GetObject(acBlkTbl(BlockTableRecord.PaperSpace),
                                                OpenMode.ForWrite)

                ' Setting TILEMODE to 0 leaves the Model tab for a layout. SwitchToPaperSpace then
                ' makes sure paper space itself is active rather than the inside of an existing
                ' floating viewport.
                Bricscad.ApplicationServices.Application.SetSystemVariable("TILEMODE", 0)
                acDoc.Editor.SwitchToPaperSpace()
                Dim acVport As New Viewport
                ' Database defaults, such as the current layer, are applied first so that the
                ' explicit settings below override them rather than being overwritten.
                acVport.SetDatabaseDefaults()
                With acVport
                    .CenterPoint = New Point3d(vportlocation.cenxOnPaper + xtrans, vportlocation.cenyOnPaper + ytrans, 0)
                    .Width = vportlocation.WidthDrawingUnits
                    .Height = vportlocation.HeightDrawingUnits
                    ' ViewCenter picks which model point appears in the middle of the viewport,
                    ' while CenterPoint fixes where the viewport sits on the sheet. TwistAngle
                    ' rotates the shown view to match the layout.
                    .ViewCenter = New Point2d(vportlocation.drawingXModelMiddle, vportlocation.drawingYModelMiddle)
                    .TwistAngle = vportlocation.TwistAngle
                    ' At a scale of 1.0, one paper unit shows one model unit. A Width of 200
                    ' therefore shows 200 model units across, which is why the width and height
                    ' are given in drawing units.
                    .CustomScale = 1.0
                    ' A locked viewport ignores zoom and pan made from inside it, so the view set
                    ' here stays fixed.
                    .Locked = True 'useful for the future
                End With
                ' The viewport must belong to the database and the transaction before On can be
                ' set. That is why it is appended and registered first and only switched on
                ' afterwards.
                acBlkTblRec.AppendEntity(acVport)
                acTrans.AddNewlyCreatedDBObject(acVport, True)
                acVport.On = True
                ' Without this Commit, disposing of the transaction would roll back the new
                ' viewport.
                acTrans.Commit()
            End Using
        End Using
    End Sub

#End Region

#Region "Text"

    <CommandMethod("arduV7Text2015")>
    Public Sub arduV7Text2015()

    End Sub

#End Region

    <CommandMethod("arduv7testarcc3dalign")>
    Public Sub arduv7testarcc3dalign()
        Dim outcome As startUpResult
        ' A False result from startUpChecks ends the command before any roads work. Here it gets
        ' three False flags, one True flag and the mode string "|CRP", the same set that most
        ' wrappers in this class pass.
        If startUpChecks(False, False, False, True, outcome, "|CRP") = False Then Exit Sub
        ' A True result from checkCommand also ends the command early, so neither setPipeReference
        ' nor the roads call runs.
        If checkCommand("arduv7testarcc3dalign") = True Then Exit Sub
        Try
            ' In every wrapper, setPipeReference runs before the roads or drains call and inside
            ' the same Try. If it throws, the main work is skipped and the exception goes to the
            ' catches below.
            setPipeReference()
            roads.arduv7testarcc3dalign()
        Catch ex As ArgumentOutOfRangeException
            ' Only ArgumentOutOfRangeException produces a visible message, titled Civil Site
            ' Design. Any other exception is only handed to debugPrintException, so the user gets
            ' no message box for it.
            MsgBox("Initialisation Error", MsgBoxStyle.OkOnly, "Civil Site Design")
            debugPrintException(ex)
        Catch ex As Exception
            debugPrintException(ex)
        End Try

    End Sub

#Region "String Commands"

    <CommandMethod("arduV7ViewAString")>
    Public Sub arduV7ViewAString()
        Dim outcome As startUpResult
        If startUpChecks(False, False, False, True, outcome, "|CRP") = False Then Exit Sub
        If checkCommand("arduV7ViewAString") = True Then Exit Sub
        setPipeReference()
        ' There is no Try around this call, so any exception from setPipeReference or
        ' roads.arduV7ViewAString is not caught here and reaches the host.
        roads.arduV7ViewAString(Nothing)

    End Sub


#End Region


#Region "Named Chainage listing"


    <CommandMethod("arduv7NamedChainageLists")>
    Public Sub arduv7NamedChainageLists()
        Dim outcome As startUpResult
        ' This command passes "|CRPS" instead of "|CRP". The same longer string is used by
        ' EditLabelText, ResetLabel, EditLabels, MoveObjectProfile, MakeStatic,
        ' LabelsDeletionsManager and DeleteLabel.
        If startUpChecks(False, False, False, True, outcome, "|CRPS") = False Then Exit Sub
        If checkCommand("arduv7NamedChainageLists") = True Then Exit Sub
        Try
            setPipeReference()

            roads.arduv7NamedChainageLists(Nothing)
        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", MsgBoxStyle.OkOnly, "Civil Site Design")
            debugPrintException(ex)
        Catch ex As Exception
            debugPrintException(ex)
        End Try

    End Sub

    ''' <summary>
    ''' This sub has no CommandMethod attribute, so it cannot be typed at the command line and runs
    ''' only when called from code. Its checkCommand test uses the name arduv7NamedChainageLists.
    ''' </summary>
    Public Sub arduv7OneRoadLabelling()
        Dim outcome As startUpResult
        If startUpChecks(False, False, False, True, outcome, "|CRP") = False Then Exit Sub
        If checkCommand("arduv7NamedChainageLists") = True Then Exit Sub
        Try
            setPipeReference()
            roads.arduv7OneRoadLabelling(Nothing)
        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", MsgBoxStyle.OkOnly, "Civil Site Design")
            debugPrintException(ex)
        Catch ex As Exception
            debugPrintException(ex)
        End Try

    End Sub

#End Region


#Region "Random VC Plot"

    <CommandMethod("arduv7ProfileLayouts")>
    Public Sub arduv7ProfileLayouts()
        Dim outcome As startUpResult
        If startUpChecks(False, False, False, True, outcome, "|CRP") = False Then Exit Sub
        If checkCommand("arduv7ProfileLayouts") = True Then Exit Sub
        Try
            setPipeReference()
            ' Like the other wrappers above this region, ProfileLayouts does not call clsACW.ontop
            ' afterwards.
            roads.arduv7ProfileLayouts(Nothing)
        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", MsgBoxStyle.OkOnly, "Civil Site Design")
            debugPrintException(ex)
        Catch ex As Exception
            debugPrintException(ex)
        End Try

    End Sub
#End Region

#Region "Lot Labelling"


    <CommandMethod("arduv7TestCranking")>
    Public Sub arduv7TestCranking()
        Dim outcome As startUpResult
        If startUpChecks(False, False, False, True, outcome, "|CRP") = False Then Exit Sub
        If checkCommand("arduv7TestCranking") = True Then Exit Sub
        Try
            setPipeReference()
            ' The roads member is written with a lowercase t, but Visual Basic names are
            ' case-insensitive, so this binds to the same member as arduv7TestCranking would.
            roads.arduv7testCranking(Nothing)
        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", MsgBoxStyle.OkOnly, "Civil Site Design")
            debugPrintException(ex)
        Catch ex As Exception
            debugPrintException(ex)
        End Try

    End Sub

    <CommandMethod("arduv7RandomVCPlot")>
    Public Sub arduv7RandomVCPlot()
        Dim outcome As startUpResult
        If startUpChecks(False, False, False, True, outcome, "|CRP") = False Then Exit Sub
        If checkCommand("arduv7RandomVCPlot") = True Then Exit Sub
        Try
            setPipeReference()
            roads.arduv7RandomVCPlot(Nothing)
        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", MsgBoxStyle.OkOnly, "Civil Site Design")
            debugPrintException(ex)
        Catch ex As Exception
            debugPrintException(ex)
        End Try
        ' ontop sits after End Try, so it runs both when roads succeeds and when an exception was
        ' caught. It does not run when startUpChecks or checkCommand ended the command early.
        ardLibraries.clsACW.ontop()
    End Sub
#End Region

    <CommandMethod("arduv7LotChainage")>
    Public Sub arduv7LotChainage()
        Dim outcome As startUpResult
        If startUpChecks(False, False, False, True, outcome, "|CRP") = False Then Exit Sub
        If checkCommand("arduv7LotChainage") = True Then Exit Sub
        Try
            setPipeReference()
            ' The lot commands from here onward follow the RandomVCPlot shape: a "|CRP" check, a
            ' single roads call, then ontop.
            roads.arduv7LotChainage(Nothing)
        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", MsgBoxStyle.OkOnly, "Civil Site Design")
            debugPrintException(ex)
        Catch ex As Exception
            debugPrintException(ex)
        End Try
        ardLibraries.clsACW.ontop()
    End Sub

    <CommandMethod("arduv7LotLabels")>
    Public Sub arduv7LotLabels()
        Dim outcome As startUpResult
        If startUpChecks(False, False, False, True, outcome, "|CRP") = False Then Exit Sub
        If checkCommand("arduv7LotLabels") = True Then Exit Sub
        Try
            setPipeReference()
            roads.arduv7LotLabels(Nothing)
        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", MsgBoxStyle.OkOnly, "Civil Site Design")
            debugPrintException(ex)
        Catch ex As Exception
            debugPrintException(ex)
        End Try
        ardLibraries.clsACW.ontop()
    End Sub

    <CommandMethod("arduv7LotLevelOnLines")>
    Public Sub arduv7LotLevelOnLines()
        Dim outcome As startUpResult
        If startUpChecks(False, False, False, True, outcome, "|CRP") = False Then Exit Sub
        If checkCommand("arduv7LotLevelOnLines") = True Then Exit Sub
        Try
            setPipeReference()
            roads.arduv7LotLevelOnLines(Nothing)
        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", MsgBoxStyle.OkOnly, "Civil Site Design")
            debugPrintException(ex)
        Catch ex As Exception
            debugPrintException(ex)
        End Try
        ardLibraries.clsACW.ontop()
    End Sub

#Region "Chainage Point Labels"

    <CommandMethod("arduv7EditLabelText")>
    Public Sub arduv7EditLabelText()
        Dim outcome As startUpResult
        If startUpChecks(False, False, False, True, outcome, "|CRPS") = False Then Exit Sub
        If checkCommand("arduv7EditLabelText") = True Then Exit Sub
        Try
            setPipeReference()
            ' The label-editing commands in this region use "|CRPS", except CompareLabels,
            ' EditLabelStyle, EditLabelTextEtc and PrintLabelSettings, which use "|CRP".
            roads.arduv7EditLabelText(Nothing)
        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", MsgBoxStyle.OkOnly, "Civil Site Design")
            debugPrintException(ex)
        Catch ex As Exception
            debugPrintException(ex)
        End Try
        ardLibraries.clsACW.ontop()
    End Sub


    <CommandMethod("arduv7ResetLabel")>
    Public Sub arduv7ResetLabel()
        Dim outcome As startUpResult
        If startUpChecks(False, False, False, True, outcome, "|CRPS") = False Then Exit Sub
        If checkCommand("arduv7ResetLabel") = True Then Exit Sub
        Try
            setPipeReference()
            roads.arduv7ResetLabel(Nothing)
        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", MsgBoxStyle.OkOnly, "Civil Site Design")
            debugPrintException(ex)
        Catch ex As Exception
            debugPrintException(ex)
        End Try
        ardLibraries.clsACW.ontop()
    End Sub

    <CommandMethod("arduv7EditLabels")>
    Public Sub arduv7EditLabels()
        Dim outcome As startUpResult
        If startUpChecks(False, False, False, True, outcome, "|CRPS") = False Then Exit Sub
        If checkCommand("arduv7EditLabels") = True Then Exit Sub
        Try
            setPipeReference()
            ' drains.copyDrData runs before roads.arduv7EditLabels, inside the same Try. If the
            ' copy throws, the label editor is never opened and the failure is handled by the
            ' catches below.
            drains.copyDrData()
            roads.arduv7EditLabels(Nothing)
        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", MsgBoxStyle.OkOnly, "Civil Site Design")
            debugPrintException(ex)
        Catch ex As Exception
            debugPrintException(ex)
        End Try
        ardLibraries.clsACW.ontop()
    End Sub


    <CommandMethod("arduv7CompareLabels")>
    Public Sub arduv7CompareLabels()
        Dim outcome As startUpResult
        If startUpChecks(False, False, False, True, outcome, "|CRP") = False Then Exit Sub
        If checkCommand("arduv7CompareLabels") = True Then Exit Sub
        Try
            setPipeReference()
            ' The name differs only in case from the command, which Visual Basic treats as the
            ' same identifier.
            roads.arduv7CompareLABELS(Nothing)
        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", MsgBoxStyle.OkOnly, "Civil Site Design")
            debugPrintException(ex)
        Catch ex As Exception
            debugPrintException(ex)
        End Try
        ardLibraries.clsACW.ontop()
    End Sub

    <CommandMethod("arduv7EditLabelStyle")>
    Public Sub arduv7EditLabelStyle()
        Dim outcome As startUpResult
        If startUpChecks(False, False, False, True, outcome, "|CRP") = False Then Exit Sub
        If checkCommand("arduv7EditLabelStyle") = True Then Exit Sub
        Try
            setPipeReference()
            roads.arduv7EditLabelStyle(Nothing)
        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", MsgBoxStyle.OkOnly, "Civil Site Design")
            debugPrintException(ex)
        Catch ex As Exception
            debugPrintException(ex)
        End Try
        ardLibraries.clsACW.ontop()
    End Sub

    <CommandMethod("arduv7MoveObjectProfile")>
    Public Sub arduv7MoveObjectProfile()
        Dim outcome As startUpResult
        If startUpChecks(False, False, False, True, outcome, "|CRPS") = False Then Exit Sub
        If checkCommand("arduv7MoveObjectProfile") = True Then Exit Sub
        Try
            setPipeReference()
            ' MoveObjectProfile uses the longer "|CRPS" mode string like the label editors, but
            ' calls only roads and not drains.copyDrData.
            roads.arduv7MoveObjectProfile(Nothing)
        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", MsgBoxStyle.OkOnly, "Civil Site Design")
            debugPrintException(ex)
        Catch ex As Exception
            debugPrintException(ex)
        End Try
        ardLibraries.clsACW.ontop()
    End Sub

    <CommandMethod("arduv7EditLabelTextEtc")>
    Public Sub arduv7EditLabelTextEtc()
        Dim outcome As startUpResult
        If startUpChecks(False, False, False, True, outcome, "|CRP") = False Then Exit Sub
        If checkCommand("arduv7EditLabelTextEtc") = True Then Exit Sub
        Try
            setPipeReference()
            roads.arduv7EditLabelTextEtc(Nothing)
        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", MsgBoxStyle.OkOnly, "Civil Site Design")
            debugPrintException(ex)
        Catch ex As Exception
            debugPrintException(ex)
        End Try
        ardLibraries.clsACW.ontop()
    End Sub

    <CommandMethod("arduv7PrintLabelSettings")>
    Public Sub arduv7PrintLabelSettings()
        Dim outcome As startUpResult
        If startUpChecks(False, False, False, True, outcome, "|CRP") = False Then Exit Sub
        If checkCommand("arduv7PrintLabelSettings") = True Then Exit Sub
        Try
            setPipeReference()
            ' PrintLabelSettings follows the plain "|CRP" pattern. Its output depends entirely on
            ' roads.arduv7PrintLabelSettings.
            roads.arduv7PrintLabelSettings(Nothing)
        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", MsgBoxStyle.OkOnly, "Civil Site Design")
            debugPrintException(ex)
        Catch ex As Exception
            debugPrintException(ex)
        End Try
        ardLibraries.clsACW.ontop()
    End Sub


#End Region


    <CommandMethod("arduv7MakeStatic")>
    Public Sub arduv7MakeStatic()
        Dim outcome As startUpResult
        If startUpChecks(False, False, False, True, outcome, "|CRPS") = False Then Exit Sub
        If checkCommand("arduv7MakeStatic") = True Then Exit Sub
        Try
            setPipeReference()
            ' MakeStatic is outside the Chainage Point Labels region but uses the same "|CRPS"
            ' check and the ontop call that follows.
            roads.arduv7MakeStatic(Nothing)
        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", MsgBoxStyle.OkOnly, "Civil Site Design")
            debugPrintException(ex)
        Catch ex As Exception
            debugPrintException(ex)
        End Try
        ardLibraries.clsACW.ontop()
    End Sub

    <CommandMethod("arduv7LabelsDeletionsManager")>
    Public Sub arduv7LabelsDeletionsManager()
        Dim outcome As startUpResult
        If startUpChecks(False, False, False, True, outcome, "|CRPS") = False Then Exit Sub
        If checkCommand("arduv7LabelsDeletionsManager") = True Then Exit Sub
        Try
            setPipeReference()
            ' As in arduv7EditLabels, the drainage data is copied first, so the deletions manager
            ' runs only after copyDrData has returned without throwing.
            drains.copyDrData()
            roads.arduv7LabelsDeletionsManager(Nothing)
        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", MsgBoxStyle.OkOnly, "Civil Site Design")
            debugPrintException(ex)
        Catch ex As Exception
            debugPrintException(ex)
        End Try
        ardLibraries.clsACW.ontop()
    End Sub

    <CommandMethod("arduv7DeleteLabel")>
    Public Sub arduv7DeleteLabel()
        Dim outcome As startUpResult
        If startUpChecks(False, False, False, True, outcome, "|CRPS") = False Then Exit Sub
        If checkCommand("arduv7DeleteLabel") = True Then Exit Sub
        Try
            setPipeReference()
            ' DeleteLabel does not call copyDrData. It goes straight from setPipeReference to the
            ' roads call and then to ontop.
            roads.arduv7DeleteLabel(Nothing)
        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", MsgBoxStyle.OkOnly, "Civil Site Design")
            debugPrintException(ex)
        Catch ex As Exception
            debugPrintException(ex)
        End Try
        ardLibraries.clsACW.ontop()
    End Sub

End Class
