' Registers drawing commands with the CAD host. Most of them guard a call into the roads object
' with the same sequence: startUpChecks, then checkCommand, then setPipeReference, then the
' delegated call, with the same exception handling. Three commands instead work directly on
' drawing databases. One copies named block definitions from a side drawing into the current one.
' The other two clone every entity of a named layout in the current drawing into another database
' and save that database to a file.
Option Explicit On
Imports Teigha.Colors
Imports Teigha.DatabaseServices
Imports Teigha.Geometry
Imports Teigha.Runtime
Imports ardLibraries.modPublics
Imports ardLibraries.clsVerticalAlignmentWPoints
Imports ardLibraries.modStandardRoutines
Imports System.Math
Imports ardLibraries.clsAcwDataValidate
Imports ardLibraries
Imports System.IO
Imports ardLibraries.clsACW

Partial Public Class clsAutocadCommands
    ''' <summary>
    ''' The attribute registers the sub under the quoted command name. The body is the
    ''' guard-and-dispatch pattern that the later roads wrappers repeat, and every later wrapper
    ''' passes Nothing as the last argument of its roads call in the same way.
    ''' </summary>
    <CommandMethod("arduv7UNDeleteLabel")>
    Public Sub arduv7UNDeleteLabel()
        '************************************************************

        Dim theStartUPRes As New startUpResult

        ' When startUpChecks returns False, the command ends before any other work. theStartUPRes
        ' is handed in but is not read again in this method.
        If Not startUpChecks(False, False, False, True, theStartUPRes, "|CRP") Then
            Exit Sub
        End If

        ' checkCommand receives the command's own name. A True result also stops the command, and
        ' in that case ontop is not reached either.
        If checkCommand("arduv7UNDeleteLabel") = True Then
            Exit Sub
        End If

        ' setPipeReference sits inside the Try, so a failure there is handled the same way as a
        ' failure in the roads call, and that call is skipped.
        Try
            Call setPipeReference()
            roads.arduv7UNDeleteLabel(Nothing)
        Catch ex As ArgumentOutOfRangeException
            ' This handler must come before the System.Exception one because VB uses the first
            ' Catch that matches. If the order were swapped, the general handler would take the
            ' ArgumentOutOfRangeException and this message box would never appear.
            MsgBox("Initialisation Error", , "Civil Site Design")
            Call debugPrintException(ex)
        Catch ex As System.Exception
            ' Any other exception only reaches debugPrintException. The user sees no message and
            ' the command finishes normally.
            Call debugPrintException(ex)
        End Try

        ' ontop runs after the Try whether the call succeeded or an exception was handled, but not
        ' after an early exit from the two checks.
        clsACW.ontop()

    End Sub

    <CommandMethod("arduv7Create3dpoints")>
    Public Sub arduv7Create3dpoints()
        '************************************************************

        Dim theStartUPRes As New startUpResult

        If Not startUpChecks(False, False, False, True, theStartUPRes, "|CRP") Then
            Exit Sub
        End If

        If checkCommand("arduv7Create3dpoints") = True Then
            Exit Sub
        End If

        Try
            Call setPipeReference()
            ' This wrapper matches the previous one and differs only in which roads method
            ' receives control.
            roads.arduv7Create3dpoints(Nothing)
        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            Call debugPrintException(ex)
        Catch ex As System.Exception
            Call debugPrintException(ex)
        End Try

        clsACW.ontop()

    End Sub
    <CommandMethod("arduv7AddMoreSettingsLocal")>
    Public Sub arduv7AddMoreSettingsLocal()
        '************************************************************

        Dim theStartUPRes As New startUpResult

        If Not startUpChecks(False, False, False, True, theStartUPRes, "|CRP") Then
            Exit Sub
        End If

        If checkCommand("arduv7AddMoreSettingsLocal") = True Then
            Exit Sub
        End If

        Try
            Call setPipeReference()
            ' The Local and Global settings commands use the same checks and flag string. Each
            ' forwards to the roads method of the same name.
            roads.arduv7AddMoreSettingsLocal(Nothing)
        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            Call debugPrintException(ex)
        Catch ex As System.Exception
            Call debugPrintException(ex)
        End Try

        clsACW.ontop()

    End Sub
    <CommandMethod("arduv7AddMoreSettingsGlobal")>
    Public Sub arduv7AddMoreSettingsGlobal()
        '************************************************************

        Dim theStartUPRes As New startUpResult

        If Not startUpChecks(False, False, False, True, theStartUPRes, "|CRP") Then
            Exit Sub
        End If

        If checkCommand("arduv7AddMoreSettingsGlobal") = True Then
            Exit Sub
        End If

        Try
            Call setPipeReference()
            roads.arduv7AddMoreSettingsGlobal(Nothing)
        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            Call debugPrintException(ex)
        Catch ex As System.Exception
            Call debugPrintException(ex)
        End Try

        clsACW.ontop()

    End Sub
    <CommandMethod("arduv7MXCodeLookupGlobal")>
    Public Sub arduv7MXCodeLookupGlobal()
        '************************************************************

        Dim theStartUPRes As New startUpResult

        If Not startUpChecks(False, False, False, True, theStartUPRes, "|CRP") Then
            Exit Sub
        End If

        If checkCommand("arduv7MXCodeLookupGlobal") = True Then
            Exit Sub
        End If

        Try
            Call setPipeReference()
            ' The Global and non-global lookup commands likewise share every guard and differ only
            ' in the delegated roads method.
            roads.arduv7MXCodeLookupGlobal(Nothing)
        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            Call debugPrintException(ex)
        Catch ex As System.Exception
            Call debugPrintException(ex)
        End Try

        clsACW.ontop()

    End Sub
    <CommandMethod("arduv7MXCodeLookup")>
    Public Sub arduv7MXCodeLookup()
        '************************************************************

        Dim theStartUPRes As New startUpResult

        If Not startUpChecks(False, False, False, True, theStartUPRes, "|CRP") Then
            Exit Sub
        End If

        If checkCommand("arduv7MXCodeLookup") = True Then
            Exit Sub
        End If

        Try
            Call setPipeReference()
            roads.arduv7MXCodeLookup(Nothing)
        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            Call debugPrintException(ex)
        Catch ex As System.Exception
            Call debugPrintException(ex)
        End Try

        clsACW.ontop()

    End Sub
    <CommandMethod("arduv7TagEntities")>
    Public Sub arduv7TagEntities()
        '************************************************************

        Dim theStartUPRes As New startUpResult

        ' startUpChecks receives "|CRPS" here, which has one character more than the "|CRP" passed
        ' by most other wrappers in this file.
        If Not startUpChecks(False, False, False, True, theStartUPRes, "|CRPS") Then
            Exit Sub
        End If

        If checkCommand("arduv7TagEntities") = True Then
            Exit Sub
        End If

        Try
            Call setPipeReference()
            roads.arduv7TagEntities(Nothing)
        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            Call debugPrintException(ex)
        Catch ex As System.Exception
            Call debugPrintException(ex)
        End Try

        clsACW.ontop()

    End Sub
    <CommandMethod("arduv7RoundVCRadius")>
    Public Sub arduv7RoundVCRadius()
        '************************************************************

        Dim theStartUPRes As New startUpResult

        If Not startUpChecks(False, False, False, True, theStartUPRes, "|CRP") Then
            Exit Sub
        End If

        If checkCommand("arduv7RoundVCRadius") = True Then
            Exit Sub
        End If

        Try
            Call setPipeReference()
            ' This wrapper follows the same guard-and-dispatch pattern, forwarding to
            ' roads.arduv7RoundVCRadius.
            roads.arduv7RoundVCRadius(Nothing)
        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            Call debugPrintException(ex)
        Catch ex As System.Exception
            Call debugPrintException(ex)
        End Try

        clsACW.ontop()

    End Sub

    <CommandMethod("q1qw")>
    Public Sub q1qw()
        '************************************************************
        Dim theStartUPRes As New startUpResult

        If Not startUpChecks(False, False, False, True, theStartUPRes, "|CRP") Then
            Exit Sub
        End If

        If checkCommand("q1qw") = True Then
            Exit Sub
        End If

        Try
            Call setPipeReference()
            ' Unlike the other wrappers, this call passes False and a fixed string before the
            ' trailing Nothing.
            roads.arduv7MultiPlotSections(False, "plotDestCurrentLayout1", Nothing)
        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            Call debugPrintException(ex)
        Catch ex As System.Exception
            Call debugPrintException(ex)
        End Try

        clsACW.ontop()
    End Sub

    <CommandMethod("arduv7testpanel")>
    Public Sub arduv7testpanel()
        '************************************************************
        Dim theStartUPRes As New startUpResult

        If Not startUpChecks(False, False, False, True, theStartUPRes, "|CRP") Then
            Exit Sub
        End If

        If checkCommand("arduv7testpanel") = True Then
            Exit Sub
        End If

        Try
            Call setPipeReference()
            ' This call forwards to roads.arduv7testPanel; the command name and the roads method
            ' name differ only in letter case.
            roads.arduv7testPanel(Nothing)
        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            Call debugPrintException(ex)
        Catch ex As System.Exception
            Call debugPrintException(ex)
        End Try

        clsACW.ontop()
    End Sub
    <CommandMethod("arduv7TestFilter")>
    Public Sub arduv7TestFilter()
        '************************************************************
        Dim theStartUPRes As New startUpResult

        If Not startUpChecks(False, False, False, True, theStartUPRes, "|CRP") Then
            Exit Sub
        End If

        If checkCommand("arduv7TestFilter") = True Then
            Exit Sub
        End If

        Try
            Call setPipeReference()
            roads.arduv7TestFilter(Nothing)
        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            Call debugPrintException(ex)
        Catch ex As System.Exception
            Call debugPrintException(ex)
        End Try

        clsACW.ontop()
    End Sub
    <CommandMethod("arduv7MXTriangleRead")>
    Public Sub arduv7MXTriangleRead()
        '************************************************************
        Dim theStartUPRes As New startUpResult

        If Not startUpChecks(False, False, False, True, theStartUPRes, "|CRP") Then
            Exit Sub
        End If

        If checkCommand("arduv7MXTriangleRead") = True Then
            Exit Sub
        End If

        Try
            Call setPipeReference()
            Dim dump As clsReadMXTriangles
            ' The path goes straight to the clsReadMXTriangles constructor. Building the object is
            ' the only action, and the reference is not used after this line.
            dump = New clsReadMXTriangles("L:\Surv Ground Triangles.txt")
        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            Call debugPrintException(ex)
        Catch ex As System.Exception
            Call debugPrintException(ex)
        End Try

        clsACW.ontop()
    End Sub

    ''' <summary>
    ''' The command is registered as arduv7IB but runs ImportBlocks. Unlike the wrappers above, it
    ''' calls neither startUpChecks nor checkCommand.
    ''' </summary>
    <CommandMethod("arduv7IB")>
    Public Sub ImportBlocks()
        ' namespaces required:
        '   Teigha.DatabaseServices
        '   Teigha.Runtime
        ' include
        '   System.IO

        Dim dm As Bricscad.ApplicationServices.DocumentCollection
        ' The active document supplies both the destination database and the Editor used for every
        ' message this command writes.
        dm = Bricscad.ApplicationServices.Application.DocumentManager
        Dim edtr As Bricscad.EditorInput.Editor = dm.MdiActiveDocument.Editor
        Dim destDb As Database = dm.MdiActiveDocument.Database

        ' Create a database for the source drawing
        Dim sourceDb As New Database(False, True)
        ' sourceDb above is created empty and without a document, which is the state ReadDwgFile
        ' needs before it loads a file into it.
        Dim sourceFile As String
        Try
            ' Read the DWG into a side database
            sourceFile = pbFixed(zdat.filePaths.commonFolder) & "HOUSING KERB ONLY-LHS forclone.dwg"
            ' The file is opened with read sharing. The True argument allows code-page conversion
            ' while the drawing is read.
            sourceDb.ReadDwgFile(sourceFile, IO.FileShare.Read, True, "")

            ' Create a variable to store the list of block identifiers
            Dim blockIds As New ObjectIdCollection

            Dim sourceBt As BlockTable

            Dim tm As Teigha.DatabaseServices.TransactionManager = sourceDb.TransactionManager

            ' This transaction only reads and is disposed without Commit. Nothing is lost by the
            ' abort, since no object was changed.
            Using tr As Transaction = tm.StartTransaction()
                ' Open the block table
                sourceBt = DirectCast(tm.GetObject(sourceDb.BlockTableId, OpenMode.ForRead, False), BlockTable)
                ' Check each block in the block table
                For Each btrId As ObjectId In sourceBt
                    Dim btr As BlockTableRecord
                    btr = DirectCast(tm.GetObject(btrId, OpenMode.ForRead, False), BlockTableRecord)
                    ' Only add named & non-layout blocks to the copy list
                    If Not btr.IsAnonymous AndAlso Not btr.IsLayout Then
                        ' Anonymous block records and the layout records for model and paper space
                        ' are skipped. Only user-named definitions go into blockIds.
                        blockIds.Add(btrId)
                    End If
                    btr.Dispose()
                Next
            End Using

            ' Copy blocks from source to destination database
            Dim mapping As New IdMapping()
            ' WblockCloneObjects copies each listed definition, with the objects it references,
            ' into destDb's block table. Replace means a same-named definition already in the
            ' current drawing is overwritten by the source version. mapping records each source id
            ' against its new id, and the final False asks for id translation to finish within
            ' this call.
            sourceDb.WblockCloneObjects(blockIds, destDb.BlockTableId, mapping, DuplicateRecordCloning.Replace, False)

            ' The count is the number of ids gathered by the loop. For example, 12 named blocks in
            ' the source gives "Copied 12 block definitions from …".
            edtr.WriteMessage(
              vbLf & "Copied " & blockIds.Count.ToString() &
              " block definitions from " & sourceFile & " to the current drawing."
            )
        Catch ex As System.Exception
            ' A failure to read the source drawing or to copy is reported here.
            edtr.WriteMessage(vbLf & "Error during copy: " & ex.Message)
        End Try
        ' Disposal sits after the Try, so the side database is released whether the read and copy
        ' succeeded or the Catch ran.
        sourceDb.Dispose()
    End Sub
    <CommandMethod("ARDUV7copyLayout")>
    Public Sub ARDUV7copyLayout()
        Dim nLayout As New Layout()

        ' This fixed name selects the layout in the current drawing whose settings and entities
        ' are copied.
        Dim cLayoutName As String = "Side-XS-5"
        Dim tLayoutId As ObjectId
        Dim olay As Layout

        Dim ed As Bricscad.EditorInput.Editor =
            Bricscad.ApplicationServices.Application.DocumentManager.MdiActiveDocument.Editor

        ' first Get source Database

        Dim sourceDatabase As Database =
            Bricscad.ApplicationServices.Application.DocumentManager.MdiActiveDocument.Database

        'Create new empty database for dest

        Dim destDataBase As Database = New Database(True, False)
        ' True builds the new database with default tables and layouts, so LayoutManager has a
        ' complete drawing to add a layout to.
        Dim destTransaction As Transaction = destDataBase.TransactionManager.StartTransaction()

        Using destTransaction

            'Being new database make sure we don't get into real db

            Teigha.DatabaseServices.HostApplicationServices.WorkingDatabase = destDataBase

            'create new layout

            Dim newlm As LayoutManager = LayoutManager.Current
            ' LayoutManager.Current acts on the working database, so the layout is created in
            ' destDataBase. Without the swap above, "newLayout" would be added to the open
            ' drawing.
            Dim newLayoutId As ObjectId = newlm.CreateLayout("newLayout")
            ' The layout is opened for write through destTransaction because CopyFrom below
            ' changes it and the cloned entities are owned by its block table record.
            Dim newLayout As Layout = destTransaction.GetObject(newLayoutId, OpenMode.ForWrite)

            ' Restoring the working database here lets the later GetLayoutId resolve cLayoutName
            ' in the current drawing. It also avoids leaving the new database active once the
            ' command returns.
            Teigha.DatabaseServices.HostApplicationServices.WorkingDatabase = sourceDatabase

            Dim sTransaction As Transaction = sourceDatabase.TransactionManager.StartTransaction()

            Using sTransaction
                ' create dictionary of layouts
                Dim layouts As DBDictionary = sTransaction.GetObject(sourceDatabase.LayoutDictionaryId, OpenMode.ForRead)

                ' make sure the given layout name exists
                If Not layouts.Contains(cLayoutName) Then
                    ' Checking the layout dictionary first means GetLayoutId below is only reached
                    ' for a name that exists.
                    ed.WriteMessage("Layout named ""Layout1"" does not exist in current dwg")
                    ' The new database is released after the transaction that is open on it.
                    destTransaction.Dispose()
                    destDataBase.Dispose()
                    Exit Sub
                End If

                'Get the layout

                Dim lm As LayoutManager = LayoutManager.Current
                tLayoutId = lm.GetLayoutId(cLayoutName)
                ' The layout is only read. CopyFrom then transfers its layout-level settings to
                ' newLayout, while its entities are copied separately through the collection
                ' below.
                olay = sTransaction.GetObject(tLayoutId, OpenMode.ForRead)
                'Copy values of one layout to new layout

                newLayout.CopyFrom(olay)

                'Get blocktablerec for each layout

                Dim sblockTable As BlockTableRecord = sTransaction.GetObject(olay.BlockTableRecordId, OpenMode.ForRead)

                ' add the entities of the source to new layout

                Dim icol As ObjectIdCollection = New ObjectIdCollection()
                Dim sId As ObjectId
                ' Every entity in the source layout's block table record is collected. An empty
                ' layout gives an empty collection, and the saved layout then has settings but no
                ' entities.
                For Each sId In sblockTable
                    icol.Add(sId)
                Next

                ' idArr is filled by the clone with pairs of source id and new id.
                Dim idArr As IdMapping = New IdMapping()
                ' MangleName gives clashing symbol records a changed name instead of replacing
                ' them. The clone is called on the current drawing, which owns the ids, and the
                ' entities are appended to the new layout's block table record.
                sourceDatabase.WblockCloneObjects(icol, newLayout.BlockTableRecordId, idArr,
                                              Teigha.DatabaseServices.DuplicateRecordCloning.MangleName, False)

                ' The source transaction only read objects. It is committed and closed before the
                ' outer destination transaction is committed.
                sTransaction.Commit()
            End Using

            ' destTransaction must be committed before SaveAs so that the new layout, its copied
            ' settings and the cloned entities are in the database that is written.
            destTransaction.Commit()
            destDataBase.SaveAs("c:\newLayout.dwg", DwgVersion.Current)
        End Using
        ' destDataBase is disposed only after the Using has ended its transaction.
        destDataBase.Dispose()
    End Sub

    ''' <summary>
    ''' This command reads an existing drawing into a side database and clones every entity of the
    ''' named layout of the current drawing into that database's model space. It then saves the side
    ''' database to a separate file.
    ''' </summary>
    <CommandMethod("ARDUV7newCopy")>
    Public Sub ARDUV7newCopy()
        Dim nLayout As New Layout()

        Dim cLayoutName As String = "Side-XS-5"
        Dim tLayoutId As ObjectId
        Dim olay As Layout

        Dim ed As Bricscad.EditorInput.Editor =
            Bricscad.ApplicationServices.Application.DocumentManager.MdiActiveDocument.Editor

        ' first Get source Database
        Dim sourceDatabase As Database =
    Bricscad.ApplicationServices.Application.DocumentManager.MdiActiveDocument.Database


        'create a new database and read source databse
        Dim sourceDatabase1 As Database = New Database(False, True)
        'Read dwg file into sidedatabse
        Dim sourceFile As String
        sourceFile = "C:\ardNetDataC3d 2013\1-5-2014\crossingpipes.dwg"
        ' Even though the file is opened for read with read sharing, the side database can still
        ' be written out by SaveAs to another path.
        sourceDatabase1.ReadDwgFile(sourceFile, FileOpenMode.OpenForReadAndReadShare, True, "")

        ' The side-database transaction is the outer one. The transaction on the current drawing
        ' is nested inside it and ends first.
        Dim sTransaction As Transaction = sourceDatabase1.TransactionManager.StartTransaction()

        Using sTransaction
            ' Get block table from source db

            Dim ssblockTable1 As BlockTable = DirectCast(sTransaction.GetObject(sourceDatabase1.BlockTableId,
                                                            OpenMode.ForRead), BlockTable)
            ' Model space of the side database is opened for write because it becomes the owner of
            ' the clones; its ObjectId is passed to the clone call.
            Dim sblockTabRec1 As BlockTableRecord = DirectCast(sTransaction.GetObject(ssblockTable1(BlockTableRecord.ModelSpace),
                                                             OpenMode.ForWrite), BlockTableRecord)

            ' The nested transaction is on the current drawing, which owns the layout and the ids
            ' to be cloned.
            Dim curTransaction As Transaction = sourceDatabase.TransactionManager.StartTransaction()

            Using curTransaction
                ' create dictionary of layouts
                Dim layouts1 As DBDictionary = curTransaction.GetObject(sourceDatabase.LayoutDictionaryId, OpenMode.ForRead)

                ' make sure the given layout name exists
                If Not layouts1.Contains(cLayoutName) Then
                    ed.WriteMessage("Layout named ""Layout1"" does not exist in current dwg")
                    ' Leaving here disposes both transactions uncommitted and skips SaveAs. The side
                    ' database is released after the transaction that is open on it.
                    sTransaction.Dispose()
                    sourceDatabase1.Dispose()
                    Exit Sub
                End If

                'Get the layout

                Dim lm As LayoutManager = LayoutManager.Current
                ' This method never changes the working database, so LayoutManager.Current looks
                ' up cLayoutName in the current drawing.
                tLayoutId = lm.GetLayoutId(cLayoutName)
                olay = curTransaction.GetObject(tLayoutId, OpenMode.ForRead)

                'Get blocktablerec for each layout

                Dim sblockTable As BlockTableRecord = curTransaction.GetObject(olay.BlockTableRecordId, OpenMode.ForRead)

                ' add the entities of the source to new layout

                Dim icol As ObjectIdCollection = New ObjectIdCollection()
                Dim sId As ObjectId
                ' Each entity id in the layout's block table record is added. With no entities,
                ' nothing is cloned, but the side database is still saved.
                For Each sId In sblockTable
                    icol.Add(sId)
                Next

                Dim idArr As IdMapping = New IdMapping()
                ' The clone is called on the current drawing, which owns the ids. The entities
                ' land in model space of the side database, not in a layout.
                sourceDatabase.WblockCloneObjects(icol, sblockTabRec1.ObjectId, idArr,
                                                   Teigha.DatabaseServices.DuplicateRecordCloning.MangleName, False)

                ' The transactions are committed in reverse order of starting: the inner one on
                ' the current drawing here, then the outer one on the side database.
                curTransaction.Commit()
            End Using

            sTransaction.Commit()
            ' SaveAs runs after the outer commit so that the cloned entities are written with the
            ' rest of the side drawing.
            sourceDatabase1.SaveAs("c:\newLayout.dwg", DwgVersion.Current)
        End Using
        ' The side database is released once its transaction has ended and the file has been
        ' saved.
        sourceDatabase1.Dispose()
    End Sub


    ''' <summary>
    ''' This wrapper follows the same guards as the others but does not call ontop after its Try.
    ''' </summary>
    <CommandMethod("ARDUV7TestSplice")>
    Public Sub ARDUV7TestSplice()
        '************************************************************
        Dim theStartUPRes As New startUpResult

        If Not startUpChecks(False, False, False, True, theStartUPRes, "|CRP") Then
            Exit Sub
        End If

        If checkCommand("ARDUV7TestSplice") = True Then
            Exit Sub
        End If

        Try
            Call setPipeReference()
            roads.ARDUV7TestSplice(Nothing)
        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            Call debugPrintException(ex)
        Catch ex As System.Exception
            Call debugPrintException(ex)
        End Try

    End Sub
    <CommandMethod("ARDUV7CheckOUT")>
    Public Sub ARDUV7CheckOUT()
        '************************************************************
        Dim theStartUPRes As New startUpResult

        ' startUpChecks receives "|CRPSZ" here, a longer flag string than the other wrappers in
        ' this file pass.
        If Not startUpChecks(False, False, False, True, theStartUPRes, "|CRPSZ") Then
            Exit Sub
        End If

        If checkCommand("ARDUV7CheckOUT") = True Then
            Exit Sub
        End If

        Try
            Call setPipeReference()
            ' False is passed ahead of the trailing Nothing. As with the splice test, ontop is not
            ' called afterwards.
            roads.ARDUV7CheckOUT(False, Nothing)
        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            Call debugPrintException(ex)
        Catch ex As System.Exception
            Call debugPrintException(ex)
        End Try

    End Sub
End Class
