' Connects one open drawing to the add-in, and is compiled only when BRX_APP is defined. The
' constructor subscribes to the drawing database's object events, to the document's command start
' and end events and, unless disabled, to the editor's point monitor, and then runs the session
' start-up and unpack steps. ObjectModified and ObjectErased sort each changed entity by its type
' name and its xdata, and queue work in this class's fields and in zdat.randomtextmoves.
' commandEnded later drains those queues into the roads and drains routines and clears them.
' commandWillStart sets zdat.ignoreAlignmentModifyEvent for saves, closes and quits, which mutes
' the object handlers until commandEnded clears it. Option Compare Text makes every = and InStr
' string test below case-insensitive, so "setvar" matches SETVAR and "yes" matches YES.
Option Compare Text
#If BRX_APP Then
Imports Bricscad.ApplicationServices
Imports Bricscad.EditorInput
Imports Bricscad.PlottingServices
Imports Bricscad.Publishing
Imports Teigha
Imports Teigha.DatabaseServices
Imports RoadsDrainsCommunicator
Imports ardLibraries
Imports System.Runtime.InteropServices
Imports System.Windows.Forms
Imports System.IO

''' <summary>
''' One instance per document. Most fields are flags and id lists that the database event handlers
''' fill while a command runs, and that commandEnded reads and resets once the command finishes.
''' </summary>
Class PerDocController

    ''' <summary>
    ''' Returns Environment.TickCount, the milliseconds since system start. The value wraps to a
    ''' negative number after about 24.9 days of uptime, so differences between two readings are
    ''' safer than absolute values.
    ''' </summary>
    Private Function GetTickCount() As Int32
        Return Environment.TickCount
    End Function

    ''' <summary>
    ''' The document whose Database and Editor events are hooked in the constructor. Destroy reads
    ''' its Editor again to detach the point monitor.
    ''' </summary>
    Private _Document As Document

    ''' <summary>
    ''' Set by ObjectModified when a text entity whose xdata starts with "T|" changes. commandEnded
    ''' consumes it together with newSetX, newSetY and newSetXData.
    ''' </summary>
    Dim alignAnnotationTextMoved As Boolean
    ''' <summary>
    ''' Set by ObjectModified for text whose xdata contains "SET|". commandEnded clears it only when
    ''' the ending command is GRIP_STRETCH, so after any other command it stays set.
    ''' </summary>
    Dim setOutTextMoved As Boolean
    ''' <summary>
    ''' Set when a label entity passes labelsObjectEdited during a modification. commandEnded then
    ''' updates label text from zdat.randomtextmoves and returns early.
    ''' </summary>
    Dim randomtextmoved As Boolean
    ''' <summary>
    ''' The erase counterpart of randomtextmoved, set by ObjectErased. It has priority over
    ''' randomtextmoved in commandEnded.
    ''' </summary>
    Dim randomtextErased As Boolean
    ''' <summary>
    ''' Nothing means no node move is pending. ObjectModified replaces it with a fresh one-item list
    ''' for each qualifying block, and commandEnded passes it to roads.movenodes and sets it back to
    ''' Nothing.
    ''' </summary>
    Dim nodeObjectsMoved As List(Of String)

    ''' <summary>
    ''' True when a polyline with "XTAL"-prefixed xdata was modified in the current command.
    ''' commandEnded then sends each queued polyline to roads.gripeditalignment.
    ''' </summary>
    Dim gripEditAlignmentPolyline As Boolean
    ''' <summary>
    ''' The xdata string of the most recent XTAL polyline seen, either by ObjectModified or by the
    ''' loop in commandEnded.
    ''' </summary>
    Dim gripEditXDATA As String
    ''' <summary>
    ''' newSetX, newSetY, newSetXData and newSetText hold the insertion point, xdata and string of
    ''' the last SET or "T|" text modified. A second such text in the same command overwrites them.
    ''' </summary>
    Dim newSetX As Double
    Dim newSetY As Double
    Dim newSetXData As String
    Dim newSetText As String

    ''' <summary>
    ''' Set when an alignment object is modified. commandEnded clears it only when myalign is not
    ''' Nothing.
    ''' </summary>
    Dim alignmentModified As Boolean

    ''' <summary>
    ''' polyLineModified marks that some polyline changed. polyLineObjID holds the ids to process,
    ''' without duplicates because each add checks Contains first.
    ''' </summary>
    Dim polyLineModified As Boolean
    Dim polyLineObjID As New List(Of ObjectId)

    ''' <summary>
    ''' lineErased and lineErasedLIST collect erased lines that have no xdata, which commandEnded
    ''' passes to roads.deletepipeing. lineModified and lineObjID do the same for modified lines,
    ''' which go to roads.checkPiping.
    ''' </summary>
    Dim lineErased As Boolean
    Dim lineModified As Boolean
    Dim lineObjID As New List(Of ObjectId)
    Dim lineErasedLIST As New List(Of ObjectId)

    ''' <summary>
    ''' Cache entries found by zdat.dictionaryData.findCacheAndENtity for modified or erased
    ''' polylines, text and blocks. commandEnded sends them to updatelabelsNOXData or
    ''' deletelabelsNOXData and then clears them.
    ''' </summary>
    Dim labelItemModified As New List(Of clsMyObjectModified)
    Dim labelDeleted As New List(Of clsMyObjectModified)
    ''' <summary>
    ''' Both the constructor and Destroy check this flag, so setting it False skips hooking every
    ''' event and also skips the point monitor removal.
    ''' </summary>
    Dim addHandlers As Boolean = True

    ''' <summary>
    ''' Set in commandWillStart for any command whose global name contains UNDO, and cleared in
    ''' commandEnded. In the handlers shown it only switches on the extra log messages.
    ''' </summary>
    Dim undocommand As Boolean
    ''' <summary>
    ''' The handlers compare DBObject.ToString() with full type names like this one, so the tests
    ''' depend on ToString yielding the exact type name.
    ''' </summary>
    Dim alignmentObj As String = "Autodesk.Civil.DatabaseServices.Alignment"


    Public Sub New(ByVal document As Document)

        ' Stored before any handler is added, because every AddHandler below reads _Document.
        _Document = document
        clsARDDictionary.LastARDRUN = ""

        ' roads may be Nothing at this point, for example before the road module exists. In that
        ' case the floating-window cleanup is skipped, and so is the whole initialisation block
        ' further down.
        If Not roads Is Nothing Then
            roads.cleanupFloatingWindows()
        End If


        If addHandlers Then

            ' Appended, modified and erased objects go to their own handlers. ObjectReappended and
            ' ObjectUnappended are raised when undo or redo puts back or takes out an object, and
            ' they go to ObjectAppendedUNDO and ObjectRemovedByUndo.
            AddHandler _Document.Database.ObjectAppended, New Teigha.DatabaseServices.ObjectEventHandler(AddressOf ObjectAppended)
            AddHandler _Document.Database.ObjectModified, New Teigha.DatabaseServices.ObjectEventHandler(AddressOf ObjectModified)


            AddHandler _Document.Database.ObjectErased, New Teigha.DatabaseServices.ObjectErasedEventHandler(AddressOf ObjectErased)
            AddHandler _Document.Database.ObjectReappended, New Teigha.DatabaseServices.ObjectEventHandler(AddressOf ObjectAppendedUNDO)
            AddHandler _Document.Database.ObjectUnappended, New Teigha.DatabaseServices.ObjectEventHandler(AddressOf ObjectRemovedByUndo)

            ' Command events drive the batching: the object handlers only queue work, and
            ' commandEnded acts on the queue once the command is over.
            AddHandler _Document.CommandEnded, New Bricscad.ApplicationServices.CommandEventHandler(AddressOf commandEnded)
            AddHandler _Document.CommandWillStart, New Bricscad.ApplicationServices.CommandEventHandler(AddressOf commandWillStart)


            Try
                ' The monitor is turned off when a file named disablepointmonitor.txt exists in
                ' the folder that pbFixed builds from c:\temp. Any exception from that check also
                ' turns it off, so a failure never leaves the monitor half-enabled.
                zdat.disablePointMonitor = (PBFileExists(pbFixed("c:\temp") & "disablepointmonitor.txt"))
            Catch ex As Exception
                zdat.disablePointMonitor = True
            End Try

            ' The Then branch is empty, so the handler is attached only when the monitor is not
            ' disabled. Errors while attaching are swallowed.
            If zdat.disablePointMonitor Then
            Else
                Try
                    ' The monitor is attached to this document's editor, and Destroy removes it
                    ' from the same editor.
                    Dim myed As Editor = _Document.Editor
                    If Not myed Is Nothing Then
                        AddHandler myed.PointMonitor, AddressOf Module1.MyPointMonitor
                    End If
                Catch ex As Exception

                End Try
            End If

        End If

        ' Passed to getTagDrawing, and the constructor branches on its value after that call. True
        ' selects the unpack prompt and the later start-up path that loads the session.
        Dim storingDataInSameFolder As Boolean = False

        ' Becomes True either when userDeniedUnPack is still False after the prompt or when any
        ' step in the next Try throws. A True value skips the roads initialisation block below.
        Dim abort As Boolean = False

        Try
            ' The order is reset, read the tag, then load settings. hasBeenSaved is set False so
            ' that the first QSAVE handled in commandEnded can run its one-time read and
            ' LoadSession.
            ResetSessionData()
            getTagDrawing(storingDataInSameFolder)
            loadSettings()
            hasBeenSaved = False
            If storingDataInSameFolder Then

                Dim userDeniedUnPack As Boolean = False

                ' createTempDWGOpenFile writes this marker once a session is open, and
                ' commandWillStart deletes it on QUIT, CLOSE and SAVEAS. Finding it at open time
                ' therefore means the marker from an earlier session is still present, and the
                ' prompt warns that the project may not have closed correctly.
                Dim DWGOpenTempFileFound As Boolean = (File.Exists(returnTempDWGOpenFile))
                If DWGOpenTempFileFound Then
                    ' The CSDPackTimeStamp tag read from the drawing is only shown in the prompt
                    ' text, so the user can judge how old the packed data is.
                    Dim ts As String = getStringTag("CSDPackTimeStamp")
                    promptUserToUnpack(userDeniedUnPack, True, "It seems that this Civil Site Design Project may not have closed correctly." & vbNewLine & vbNewLine &
                               "Would you like to unpack data stored in the drawing file?" & vbNewLine & vbNewLine &
                               "Note: By selecting 'NO', the current Civil Site Design data (from previous session -Data folder) will be used." & vbNewLine & vbNewLine &
                               "Timestamp: " & ts)

                Else
                    promptUserToUnpack(userDeniedUnPack, False, "")
                End If


                ' With userDeniedUnPack still False, abort is set and the roads start-up block
                ' below is skipped. Otherwise the open-file marker is created and the plan is
                ' redrawn, and a failed redraw is ignored.
                If Not userDeniedUnPack Then
                    abort = True
                Else
                    createTempDWGOpenFile()
                    Try
                        VbMgdAcad2.BELVETECBatchEvents.redrawRoadsPlan()
                    Catch ex As Exception

                    End Try

                End If


            End If


        Catch ex As Exception

            ' Any failure in the reset, tag or unpack steps aborts the later initialisation, but
            ' the start-up checks in the next Try still run.
            abort = True

        End Try


        Try

            ' This path is for data not stored alongside the drawing. Start-up checks run with
            ' their first two arguments False, and only when checkC3DObjectConvert returns True.
            If Not storingDataInSameFolder Then
                If Module1.checkC3DObjectConvert() Then

                    resetStartUp()
                    Module1.startUpChecks(False, False, True, True, Module1.startUpResult.success, "|CPR")

                    VbMgdAcad2.routines.initialiseArdIntersection(Nothing)

                    Module1.setPlatform()


                End If
            End If

        Catch ex As Exception


        End Try

        Try


            ' Runs only when roads exists and nothing above aborted. The inner branches cover the
            ' same-folder storage case, and then drawings that were saved before and are marked
            ' ARDRUN.
            If Not roads Is Nothing And Not abort Then


                If storingDataInSameFolder Then
                    ' When the conversion check passes, LoadSession runs here and again in the Try
                    ' just below, which also redraws the plan.
                    If Module1.checkC3DObjectConvert() Then

                        resetStartUp()
                        Module1.startUpChecks(True, True, True, True, Module1.startUpResult.success, "|CPR")

                        VbMgdAcad2.routines.initialiseArdIntersection(Nothing)

                        Module1.setPlatform()
                        LoadSession()
                    Else

                        ' When the conversion check fails, the start-up checks still run if
                        ' AJEBCSDDataStorage.suppressNotifications is True.
                        If AJEBCSDDataStorage.suppressNotifications Then
                            Module1.startUpChecks(True, True, True, True, Module1.startUpResult.success, "|CPR")
                        End If
                    End If


                    Try
                        LoadSession()
                        VbMgdAcad2.BELVETECBatchEvents.redrawRoadsPlan()
                    Catch ex As Exception

                    End Try
                End If


                ' Only a drawing that has been saved before and whose dictionary entry ARDRUN
                ' equals YES gets the full roads initialisation here. commandWillStart blanks
                ' ARDRUN before PUBLISH when IsDWGFromPublishCommand returns True.
                If clsACW.drawingHasBeenSaved() Then
                    Dim dic As New clsARDDictionary

                    If dic.returnData("ARDRUN") = "YES" Then
                        Module1.startUpChecks(True, True, True, True, Module1.startUpResult.success, "|CPR")
                        setPipeReference()
                        roads.initCSD(Nothing)

                        roads.BELVETECLaunchCSDToolspace(True, False)
                        roads.BELVETECLaunchStringerTopoToolspace(True, False)

                        'Roads Init of Objects
                        roads.BELVETECInitCogoPoints()

                    End If
                End If
            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Only the point monitor is detached here, from this document's editor.
    ''' </summary>
    Public Sub Destroy()
        ' RemoveHandler runs even when the constructor skipped the monitor because
        ' disablePointMonitor was True. Any exception, such as a missing editor, is swallowed.
        If addHandlers Then
            Try
                Dim ed As Editor = _Document.Editor

                ' remove our event handler...
                RemoveHandler ed.PointMonitor, AddressOf Module1.MyPointMonitor

            Catch ex As Exception

            End Try
        End If
    End Sub

    ''' <summary>
    ''' Returns at once while a save, close or quit is muting events or while an alignment write is
    ''' in progress, and also outside a CSD project. Lines are then handled by their xdata tags.
    ''' Polylines, text and blocks first try the label cache and then labelsObjectEdited, and each
    ''' match is queued for commandEnded.
    ''' </summary>
    Private Sub ObjectErased(ByVal sender As Object, ByVal e As ObjectErasedEventArgs)
        If zdat.ignoreAlignmentModifyEvent Then
            Return
        End If
        If zdat.alignmentWriteInProgress Then
            Return
        End If

        If undocommand Then
            If logIsOn Then
                logmessage("ObjectErased UNDO", e.DBObject.ToString)
            End If
        End If

        If Not IsCSDProject(True) Then
            Return
        End If


        ' getXData fills this code for each entity. It is then used, together with the layout key
        ' and a type letter, to look the entity up in zdat.dictionaryData.
        Dim mydxfcode As Long

        Dim mylayout As String


        ' The cache key uses "_MODEL_" for model space, or otherwise the current layout's name, so
        ' an entity is found only under the layout that is current.
        If clsACW.IsInModel() Then
            mylayout = "_MODEL_"
        Else
            mylayout = clsACW.returnCurrentLayoutName()
        End If

        If isLine(e.DBObject.ToString) Then
            ' The array is sized to one element. If UBound is still 0 after getXData, the entity
            ' is treated as having no xdata, and index 2 holds the tag string tested below.
            Dim lnxdata(0) As String
            If logIsOn Then
                logmessage("ObjectErased", "Line")
            End If

            clsACW.getXData(e.DBObject.ObjectId, lnxdata, mydxfcode, fixforlong)
            ' A plain line without xdata is queued rather than handled here. commandEnded passes
            ' lineErasedLIST to roads.deletepipeing in one call.
            If UBound(lnxdata) = 0 Then

                lineErased = True
                lineErasedLIST.Add(e.DBObject.ObjectId)
                Return
            Else
                ' Lines tagged DELTRI or CONTXLINE are handled at once with the erased flag True.
                ' A line carrying both tags gets both calls.
                If InStr(lnxdata(2), "DELTRI|") > 0 Then
                    roads.updatetriangles(e.DBObject.ObjectId, True)
                End If

                If InStr(lnxdata(2), "CONTXLINE|") > 0 Then
                    roads.updateContourLineSpec(e.DBObject.ObjectId, True, lnxdata(2))
                End If
            End If
        End If

        If alignmentModified Then

        End If


        ' For a polyline the label cache has priority: a cache hit is queued in labelDeleted and
        ' the handler returns. A lookup exception is swallowed and the xdata test runs instead.
        If isPolyline2d(e.DBObject.ToString) Then
            Dim MyXdata(0) As String

            clsACW.getXData(e.DBObject.ObjectId, MyXdata, mydxfcode, fixforlong)
            If logIsOn Then
                logmessage("ObjectErased", "Polyline")
            End If

            ' random labels
            Try

                If Not (zdat.dictionaryData Is Nothing) Then
                    Dim anitem As clsMyObjectModified
                    anitem = zdat.dictionaryData.findCacheAndENtity(mydxfcode, mylayout, "P", fixforlong)
                    If Not anitem Is Nothing Then
                        labelDeleted.Add(anitem)
                        Return
                    End If
                End If
            Catch ex As Exception

            End Try

            ' The polyline path needs at least three xdata entries before it reads index 2.
            If Not UBound(MyXdata) < 2 Then

                If labelsObjectEdited(MyXdata(2)) Then
                    randomtextErased = True
                    ' The entry records the xdata and the letter P so that commandEnded can tell
                    ' what kind of entity the label was. Text uses T and blocks use B.
                    Dim rmove As New clsRandomMoveEntity
                    rmove.xdata = MyXdata(2)
                    rmove.entitytype = "P"
                    zdat.randomtextmoves.Add(rmove)
                    Return
                End If
            End If

        End If

        ' Text follows the same order as polylines: label cache first, then labelsObjectEdited on
        ' the xdata at index 2.
        If isText(e.DBObject.ToString) Then
            Dim MyXdata(0) As String

            clsACW.getXData(e.DBObject.ObjectId, MyXdata, mydxfcode, fixforlong)
            If logIsOn Then
                logmessage("ObjectErased", "Text")
            End If

            ' random labels

            Try
                If Not (zdat.dictionaryData Is Nothing) Then
                    Dim anitem As clsMyObjectModified
                    anitem = zdat.dictionaryData.findCacheAndENtity(mydxfcode, mylayout, "T", fixforlong)
                    If Not anitem Is Nothing Then
                        labelDeleted.Add(anitem)
                        Return
                    End If
                End If
            Catch ex As Exception

            End Try
            ' No xdata means the erased text is not a label this code tracks.
            If UBound(MyXdata) = 0 Then
                Return
            Else
                If labelsObjectEdited(MyXdata(2)) Then
                    randomtextErased = True
                    Dim rmove As New clsRandomMoveEntity
                    rmove.xdata = MyXdata(2)
                    rmove.entitytype = "T"
                    zdat.randomtextmoves.Add(rmove)
                    Return
                End If
            End If

        End If

        ' Blocks follow the same order. Their branch does not return after queuing, but no later
        ' test can match a BlockReference.
        If isBlockReference(e.DBObject.ToString) Then
            Dim MyXdata(0) As String

            clsACW.getXData(e.DBObject.ObjectId, MyXdata, mydxfcode, fixforlong)
            If logIsOn Then
                logmessage("ObjectErased", "Block")
            End If

            ' random labels

            Try
                If Not (zdat.dictionaryData Is Nothing) Then
                    Dim anitem As clsMyObjectModified
                    anitem = zdat.dictionaryData.findCacheAndENtity(mydxfcode, mylayout, "B", fixforlong)
                    If Not anitem Is Nothing Then
                        labelDeleted.Add(anitem)
                        Return
                    End If
                End If
            Catch ex As Exception

            End Try
            If UBound(MyXdata) = 0 Then

            Else
                If labelsObjectEdited(MyXdata(2)) Then
                    randomtextErased = True
                    Dim rmove As New clsRandomMoveEntity
                    rmove.xdata = MyXdata(2)
                    rmove.entitytype = "B"
                    zdat.randomtextmoves.Add(rmove)
                Else
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' The type predicates compare exact full type names, case-insensitively under Option Compare
    ''' Text. A derived type has a different name and does not match.
    ''' </summary>
    Public Function isLine(ByVal objectName As String) As Boolean
        If objectName = "Teigha.DatabaseServices.Line" Then
            Return True
        Else
            Return False
        End If
    End Function

    Public Function isText(ByVal objectName As String) As Boolean
        If objectName = "Teigha.DatabaseServices.DBText" Then
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' Matches only Teigha.DatabaseServices.Polyline, whatever its name says.
    ''' </summary>
    Public Function isPolyline2d(ByVal objectName As String) As Boolean
        If objectName = "Teigha.DatabaseServices.Polyline" Then
            Return True
        Else
            Return False
        End If
    End Function
    Public Function isBlockReference(ByVal objectName As String) As Boolean
        If objectName = "Teigha.DatabaseServices.BlockReference" Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Only logs the type and handle value of an object taken out by undo, and only while an UNDO
    ''' command is running with logging on.
    ''' </summary>
    Private Sub ObjectRemovedByUndo(ByVal sender As Object, ByVal e As ObjectEventArgs)

        If undocommand Then
            If logIsOn Then
                logmessage("ObjectRemovedByUndo", e.DBObject.ToString & " " & e.DBObject.Handle.Value.ToString)
            End If
        End If

        If zdat.ignoreAlignmentModifyEvent Then
        End If
    End Sub

    ' listen for changes to the database
    Private Sub ObjectAppended(ByVal sender As Object, ByVal e As ObjectEventArgs)

        If zdat.ignoreAlignmentModifyEvent Then
            Return
        End If

        If zdat.alignmentWriteInProgress Then
            Return
        End If

        If undocommand Then
            If logIsOn Then
                logmessage("Object Appended UNDO", e.DBObject.ToString)
            End If

        End If

    End Sub

    ''' <summary>
    ''' Here the logging runs before the guard checks, so reappended objects are logged even while
    ''' events are muted. getXData fills the unsized xdata array, and only dxfcode is written to the
    ''' log.
    ''' </summary>
    Private Sub ObjectAppendedUNDO(ByVal sender As Object, ByVal e As ObjectEventArgs)

        If undocommand Then
            If logIsOn Then
                Dim xdata() As String
                Dim dxfcode As Long
                clsACW.getXData(e.DBObject.ObjectId, xdata, dxfcode, fixforlong)
                logmessage("Object AppendedUNDO", e.DBObject.ToString & " " & dxfcode.ToString)

            End If
        End If
        If zdat.ignoreAlignmentModifyEvent Then
            Return
        End If

        If zdat.alignmentWriteInProgress Then
            Return
        End If

        If isPolyline2d(e.DBObject.ToString) Then

        End If

        If isText(e.DBObject.ToString) Then
        End If

        If isBlockReference(e.DBObject.ToString) Then
        End If


    End Sub


    ''' <summary>
    ''' Runs before each command in a CSD project. The underscore forms of the names are tested
    ''' separately because "_QSAVE" does not equal "QSAVE" even under text comparison. Every save,
    ''' close and quit branch sets zdat.ignoreAlignmentModifyEvent first, so the object changes the
    ''' command makes are not queued, and commandEnded clears the flag again.
    ''' </summary>
    Private Sub commandWillStart(ByVal sender As Object, ByVal e As Bricscad.ApplicationServices.CommandEventArgs)

        If Not IsCSDProject(True) Then
            Return
        End If

        ' UCase has no extra effect under Option Compare Text. Any name containing UNDO, such as
        ' _UNDO, sets the flag.
        If InStr(UCase(e.GlobalCommandName), "UNDO") > 0 Then
            undocommand = True
        End If

        If e.GlobalCommandName = "_PUBLISH" Or e.GlobalCommandName = "PUBLISH" Then

            ' Blanking ARDRUN makes the constructor's ARDRUN = YES test fail for this drawing.
            If PerDocManager.IsDWGFromPublishCommand("") Then
                Dim dic As New clsARDDictionary
                dic.addData("ARDRUN", "")
            End If
        End If

        ' On save the path length is checked, the tag is read again, and the data is written only
        ' for a tagged drawing that has been saved before.
        If e.GlobalCommandName = "_QSAVE" Or e.GlobalCommandName = "_SAVE" Then


            zdat.ignoreAlignmentModifyEvent = True
            CheckFilePathLength()

            Dim dataHasBeenTagged As Boolean = False

            getTagDrawing(dataHasBeenTagged)

            If dataHasBeenTagged And clsACW.drawingHasBeenSaved() Then

                write(False, "", True)


            End If
        End If

        If e.GlobalCommandName = "QSAVE" Or e.GlobalCommandName = "SAVE" Then


            zdat.ignoreAlignmentModifyEvent = True

            CheckFilePathLength()

            Dim dataHasBeenTagged As Boolean = False

            getTagDrawing(dataHasBeenTagged)

            If dataHasBeenTagged And clsACW.drawingHasBeenSaved() Then

                write(False, "", True)

            End If
        End If


        ' QUIT asks about packing only for a tagged drawing. deleteCurrentData and the marker
        ' removal run whether or not it is tagged, and they run after the prompt.
        If e.GlobalCommandName = "QUIT" Then

            zdat.ignoreAlignmentModifyEvent = True

            Dim dataHasBeenTagged As Boolean = False

            getTagDrawing(dataHasBeenTagged)

            If dataHasBeenTagged Then
                promptUserToPack()
            End If

            deleteCurrentData()

            deleteTempDWGOpenFile()

        End If

        If e.GlobalCommandName = "_QUIT" Then

            zdat.ignoreAlignmentModifyEvent = True

            Dim dataHasBeenTagged As Boolean = False

            getTagDrawing(dataHasBeenTagged)

            If dataHasBeenTagged Then
                promptUserToPack()
            End If

            deleteCurrentData()

            deleteTempDWGOpenFile()


        End If


        ' CLOSE, WCLOSE and _WCLOSE do the same as QUIT and also close every open form through
        ' CloseForms.
        If e.GlobalCommandName = "CLOSE" Or e.GlobalCommandName = "_WCLOSE" Or e.GlobalCommandName = "WCLOSE" Then


            zdat.ignoreAlignmentModifyEvent = True

            Dim dataHasBeenTagged As Boolean = False

            getTagDrawing(dataHasBeenTagged)

            If dataHasBeenTagged Then
                promptUserToPack()
            End If

            deleteCurrentData()

            deleteTempDWGOpenFile()

            CloseForms()

        End If


        ' Save-as removes the open-file marker before writing. commandEnded for SAVEAS creates a
        ' new marker when the drawing is tagged.
        If e.GlobalCommandName = "_SAVEAS" Then


            zdat.ignoreAlignmentModifyEvent = True
            deleteTempDWGOpenFile()
            Dim dataHasBeenTagged As Boolean = False

            getTagDrawing(dataHasBeenTagged)

            If dataHasBeenTagged And clsACW.drawingHasBeenSaved() Then

                write(False, "", True)

            End If
        End If

        If e.GlobalCommandName = "SAVEAS" Then

            deleteTempDWGOpenFile()
            zdat.ignoreAlignmentModifyEvent = True

            Dim dataHasBeenTagged As Boolean = False

            getTagDrawing(dataHasBeenTagged)

            If dataHasBeenTagged And clsACW.drawingHasBeenSaved() Then

                write(False, "", True)

            End If

        End If


    End Sub

    ''' <summary>
    ''' Each step has its own Try, so a failure in the window cleanup does not stop the forms from
    ''' closing, and one failing Close ends only the rest of that loop.
    ''' </summary>
    Private Sub CloseForms()
        Try
            roads.cleanupFloatingWindows()
        Catch ex As Exception

        End Try

        Try
            ' The forms are copied to a list first, because closing a form removes it from
            ' Application.OpenForms, and changing that collection while enumerating it would
            ' throw.
            Dim myforms As List(Of Form) = OpenedCSAForms()
            For Each item As Form In myforms
                item.Close()
            Next

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Copies every form in Application.OpenForms, including forms that belong to other code in the
    ''' process.
    ''' </summary>
    Public Function OpenedCSAForms() As List(Of Form)

        Dim mylist As New List(Of Form)

        For Each item As Form In System.Windows.Forms.Application.OpenForms
            mylist.Add(item)
        Next

        Return mylist
    End Function

    Private Sub CheckFilePathLength()

        Dim filepath As String = _Document.Database.Filename

        ' Warns when the drawing's file name is longer than 200 characters. An unsaved drawing
        ' with an empty file name has length 0 and is never warned about.
        If filepath.Length > 200 Then
            MsgBox("Warning: The file path is too long. CSD is unable to store files when the file path exceeds 255 characters." & vbNewLine & vbNewLine &
        filepath, vbOKOnly, "Civil Site Design")
        End If


    End Sub

    ''' <summary>
    ''' Runs after each command in a CSD project. Quit, RESETBLOCK, setvar, save-as, close and QSAVE
    ''' are handled first. Any other command reaches the final branch, which drains the queues in a
    ''' fixed precedence: polylines, then modified labels, else deleted labels, else lines, random
    ''' text, annotation and set-out text, and then node moves. Nearly every path ends by setting
    ''' zdat.ignoreAlignmentModifyEvent back to False.
    ''' </summary>
    Private Sub commandEnded(ByVal sender As Object, ByVal e As Bricscad.ApplicationServices.CommandEventArgs)

        If Not IsCSDProject(True) Then
            Return
        End If


        ' Cleared at the end of every command in a CSD project, so the undo logging lasts for one
        ' command only.
        undocommand = False

        Dim renamedsubassembly As Boolean = False

        If showcommandEnded Then
            MsgBox("XXXX  Commandended " & e.GlobalCommandName)
        End If

        ' A quit only needs the event mute lifted, because commandWillStart already packed and
        ' deleted the data.
        If e.GlobalCommandName = "QUIT" Or e.GlobalCommandName = "_QUIT" Then
            zdat.ignoreAlignmentModifyEvent = False
            Return
        End If
        If e.GlobalCommandName.ToUpper = "RESETBLOCK" Then
            roads.redrawCogoPoints()
        End If

        ' For SETVAR the drawing scale is the reciprocal of the annotation scale's Scale value.
        ' For example, Scale 0.002 gives 500. The value is read from the active document, and the
        ' label and COGO updates run only when it differs from clsAutocadCommands.currentScale.
        If e.GlobalCommandName = "setvar" Then
            Dim mydoc As Document = Bricscad.ApplicationServices.Application.DocumentManager.MdiActiveDocument
            Dim mydb As Database = mydoc.Database
            Dim mynewscale As Double

            mynewscale = 1 / mydb.Cannoscale.Scale
            If mynewscale > 0 Then
                If Not clsAutocadCommands.currentScale = mynewscale Then
                    roads.setBELVETECDrawingScale(mynewscale)
                    roads.BELVETECUpdateLabelsScale()
                    roads.BELVETECUpdateCOGOPointsScale()
                    roads.updateCSDLabels()
                    clsAutocadCommands.currentScale = mynewscale
                End If
            End If
        End If

        ' After save-as the tag is read again for the new file, and hasBeenSaved is set True. A
        ' tagged drawing then reloads its settings and data, gets a new open-file marker and
        ' reruns the start-up checks and LoadSession.
        If e.GlobalCommandName = "SAVEAS" Then

            zdat.ignoreAlignmentModifyEvent = False

            Dim dataHasBeenTagged As Boolean = False

            getTagDrawing(dataHasBeenTagged)

            hasBeenSaved = True


            If dataHasBeenTagged Then
                loadSettings()

                read(False, False)
                createTempDWGOpenFile()

                Module1.startUpChecks(False, False, True, True, Module1.startUpResult.success, "|CPR")

                VbMgdAcad2.routines.initialiseArdIntersection(Nothing)

                LoadSession()

            End If


        Else
            If e.GlobalCommandName = "_SAVEAS" Then

                zdat.ignoreAlignmentModifyEvent = False

                Dim dataHasBeenTagged As Boolean = False

                getTagDrawing(dataHasBeenTagged)

                hasBeenSaved = True


                If dataHasBeenTagged Then
                    loadSettings()

                    read(False, False)
                    createTempDWGOpenFile()

                    Module1.startUpChecks(False, False, True, True, Module1.startUpResult.success, "|CPR")

                    VbMgdAcad2.routines.initialiseArdIntersection(Nothing)

                    LoadSession()

                End If

            Else

                ' "=" here is a plain text comparison and not a pattern match. A name other than
                ' "*$?*" clears the drawing name and the windows and returns. When the name equals
                ' it, control falls through to the general branch below.
                If e.GlobalCommandName = "CLOSE" Or e.GlobalCommandName = "WCLOSE" Or e.GlobalCommandName = "_WCLOSE" Then
                    If Not zdat.drawingName.currentdwg = "*$?*" Then
                        zdat.drawingName.clearDrawingName()
                        roads.cleanupFloatingWindows()
                        zdat.ignoreAlignmentModifyEvent = False
                        Return
                    End If
                End If

                ' QSAVE re-reads the data and runs the start-up only on the first save of a tagged
                ' drawing when storeDataInAppTemp is True. Setting hasBeenSaved True makes later
                ' saves skip this.
                If e.GlobalCommandName = "_QSAVE" Then
                    Try
                        myalign.resetAmendedALignments()
                    Catch ex As Exception

                    End Try

                    zdat.ignoreAlignmentModifyEvent = False


                    Dim dataHasBeenTagged As Boolean = False

                    getTagDrawing(dataHasBeenTagged)


                    If dataHasBeenTagged And
                        storeDataInAppTemp And
                        hasBeenSaved = False Then
                        hasBeenSaved = True

                        Dim SuppressSubMessage As Boolean = False
                        read(SuppressSubMessage, False)

                        Module1.startUpChecks(False, False, True, True, Module1.startUpResult.success, "|CPR")

                        VbMgdAcad2.routines.initialiseArdIntersection(Nothing)

                        LoadSession()


                    End If

                Else

                    If e.GlobalCommandName = "QSAVE" Then

                        Try
                            myalign.resetAmendedALignments()
                        Catch ex As Exception

                        End Try

                        zdat.ignoreAlignmentModifyEvent = False

                        Dim dataHasBeenTagged As Boolean = False

                        getTagDrawing(dataHasBeenTagged)


                        If dataHasBeenTagged And
                            storeDataInAppTemp And
                            hasBeenSaved = False Then
                            hasBeenSaved = True

                            Dim SuppressSubMessage As Boolean = False
                            read(SuppressSubMessage, False)

                            Module1.startUpChecks(False, False, True, True, Module1.startUpResult.success, "|CPR")

                            VbMgdAcad2.routines.initialiseArdIntersection(Nothing)

                            LoadSession()

                        End If
                    Else
                        ' The general branch for all other commands. Events are turned back on
                        ' first, so the roads calls below run with the object handlers active.
                        zdat.ignoreAlignmentModifyEvent = False

                        If alignmentModified Then
                            If Not myalign Is Nothing Then

                                alignmentModified = False

                            End If
                        End If

                        If polyLineModified Then
                            ' commandended fired twice
                            ' need to set boolean variables back to false.
                            polyLineModified = False
                            ' XTAL polylines go to roads.gripeditalignment before any driveway or
                            ' grading check. The flags are reset first because this handler can
                            ' fire twice for one command.
                            If gripEditAlignmentPolyline Then
                                gripEditAlignmentPolyline = False
                                ' Each queued XTAL polyline is passed its own xdata. Any other
                                ' queued id gets gripEditXDATA as it stands, the xdata of the last
                                ' XTAL polyline before it.
                                If polyLineObjID.Count > 0 Then

                                    For Each item As ObjectId In polyLineObjID
                                        Dim itemXdata(0) As String
                                        Dim itemDxfCode As Long
                                        clsACW.getXData(item, itemXdata, itemDxfCode, fixforlong)
                                        If UBound(itemXdata) >= 2 AndAlso Mid(itemXdata(2), 1, 4) = "XTAL" Then gripEditXDATA = itemXdata(2)
                                        If logIsOn Then
                                            logmessage("commandended", "roads.gripeditalignment " & gripEditXDATA)
                                        End If
                                        roads.gripeditalignment(item, gripEditXDATA)

                                    Next
                                End If
                            End If

                            ' The driveway and grading checks run only when no label text moved.
                            ' Move-type commands check the first queued id for a driveway and
                            ' every queued id for grading, and PLINE checks the first id for a new
                            ' driveway. When randomtextmoved is True the queue is left as it is.
                            If Not randomtextmoved Then
                                If Not renamedsubassembly Then
                                    If e.GlobalCommandName = "GRIP_STRETCH" Or
                                    e.GlobalCommandName = "ROTATE" Or
                                    e.GlobalCommandName = "MOVE" Then
                                        Dim morethanoneitem As Boolean = True

                                        Try
                                            If polyLineObjID.Count > 0 Then
                                                If logIsOn Then
                                                    logmessage("commandended", "roads.checkDriveway " & polyLineObjID(0).Handle.Value)
                                                End If
                                                roads.checkDriveway(polyLineObjID(0))
                                            End If
                                        Catch ex As Exception

                                        End Try

                                        Try
                                            If polyLineObjID.Count > 0 Then

                                                For Each item As ObjectId In polyLineObjID
                                                    If logIsOn Then
                                                        logmessage("commandended", "roads.checkGrading " & item.Handle.Value)
                                                    End If
                                                    roads.checkGrading(item, Nothing)
                                                Next

                                            End If
                                        Catch ex As Exception

                                        End Try
                                        Try

                                        Catch ex As Exception

                                        End Try

                                    Else
                                        If e.GlobalCommandName = "PLINE" Then
                                            Try
                                                If polyLineObjID.Count > 0 Then
                                                    If logIsOn Then
                                                        logmessage("commandended", "roads.checkNewDriveway " & polyLineObjID(0).Handle.Value)
                                                    End If

                                                    roads.checkNewDriveway(polyLineObjID(0), Nothing)
                                                End If
                                            Catch ex As Exception

                                            End Try
                                        End If
                                    End If
                                End If

                                polyLineObjID.Clear()
                            End If
                        End If

                        ' Only one of the three groups runs per command end: modified labels, else
                        ' deleted labels, else everything from the line handling on. Items queued
                        ' in the other groups wait for a later command end.
                        If labelItemModified.Count > 0 Then
                            ' this a fudge because this bit of code gets fired more than once.
                            If logIsOn Then
                                logmessage("commandended", " roads.updatelabelsNOXData #entries " & labelItemModified.Count)
                            End If
                            roads.updatelabelsNOXData(labelItemModified)
                            labelItemModified.Clear()
                            zdat.ignoreAlignmentModifyEvent = False
                        Else
                            If labelDeleted.Count > 0 Then
                                If logIsOn Then
                                    logmessage("commandended", " roads.deletelabelsNOXData #entries " & labelDeleted.Count)
                                End If
                                roads.deletelabelsNOXData(labelDeleted)
                                labelDeleted.Clear()
                                zdat.ignoreAlignmentModifyEvent = False
                            Else

                                ' Modified lines go to checkPiping only after GRIP_STRETCH, ROTATE
                                ' or MOVE, but the list is cleared after any command.
                                If lineModified Then
                                    lineModified = False

                                    If e.GlobalCommandName = "GRIP_STRETCH" Or
                                        e.GlobalCommandName = "ROTATE" Or
                                        e.GlobalCommandName = "MOVE" Then
                                        Try
                                            If logIsOn Then
                                                logmessage("commandended", " roads.checkPiping #entries " & lineObjID.Count)
                                            End If
                                            roads.checkPiping(lineObjID)

                                        Catch ex As Exception

                                        End Try
                                    End If
                                    lineObjID.Clear()
                                End If

                                ' All erased plain lines are handed over in one call and then
                                ' cleared. A failing call is swallowed, and the list is still
                                ' cleared.
                                If lineErased Then
                                    lineErased = False
                                    Try
                                        If logIsOn Then
                                            logmessage("commandended", " roads.deletepipeing #entries " & lineErasedLIST.Count)
                                        End If
                                        roads.deletepipeing(lineErasedLIST)
                                    Catch ex As Exception

                                    End Try

                                    lineErasedLIST.Clear()
                                End If

                                Try
                                    ' Erased labels have priority over moved labels. This path
                                    ' returns before the node handling and the final reset, and
                                    ' sets the mute flag False itself.
                                    If randomtextErased Then

                                        If logIsOn Then
                                            logmessage("commandended", "roads.CADDeleteLabel #entries " & zdat.randomtextmoves.Count)
                                        End If
                                        roads.CADDeleteLabel()
                                        randomtextErased = False
                                        zdat.ignoreAlignmentModifyEvent = False
                                        Return

                                    ElseIf randomtextmoved Then

                                        ' Each moved label's xdata is split on "\G#@", and only
                                        ' the first part is passed to lookUpEntityType with the
                                        ' entity type letter and entityXYFound. Roads and drains
                                        ' label text are then updated, and the queue is cleared.
                                        For Each item As clsRandomMoveEntity In zdat.randomtextmoves

                                            Dim mydeXdata() As String = Split(item.xdata, "\G#@")
                                            lookUpEntityType(item.entitytype, mydeXdata(0), item.entityXYFound)

                                        Next
                                        If logIsOn Then
                                            logmessage("commandended", "roads.updatelabeltext #entries " & zdat.randomtextmoves.Count)
                                        End If
                                        roads.updatelabeltext(False, False, False)
                                        drains.updatelabeltext()

                                        zdat.randomtextmoves.Clear()
                                        randomtextmoved = False
                                        zdat.ignoreAlignmentModifyEvent = False
                                        Return

                                    Else

                                        If e.GlobalCommandName = "GRIP_STRETCH" Then
                                            Dim gripedit As Integer = 1
                                        End If


                                        ' The annotation xdata is read as pipe-separated fields,
                                        ' with the alignment id in field 1 and the chainage in
                                        ' field 2. For example, "T|12|150.5" gives id 12 and
                                        ' chainage 150.5 through Val.
                                        If alignAnnotationTextMoved Then
                                            alignAnnotationTextMoved = False
                                            Dim xdatas() As String = Split(newSetXData, "|")
                                            Dim alignmentID As Integer = Val(xdatas(1))
                                            Dim index As Integer = myalign.findAlignment(alignmentID)
                                            Dim myalign2 As clsMyAlignment
                                            Dim tempAlign As Boolean
                                            ' An index of 0 from findAlignment sends the edit to
                                            ' the temporary alignment. If that alignment exists
                                            ' but edits a different id, the edit is dropped and
                                            ' the mute flag is cleared.
                                            If index = 0 Then

                                                If Not myalign.tempAlignment Is Nothing Then
                                                    myalign2 = myalign.tempAlignment
                                                    If Not myalign2.editAlignmentID = alignmentID Then
                                                        zdat.ignoreAlignmentModifyEvent = False
                                                        Return
                                                    End If

                                                End If
                                                tempAlign = True

                                            Else

                                                Dim aname As String = myalign.name(index)
                                                myalign2 = myalign.GetAlignment(aname, True)
                                                tempAlign = False

                                            End If

                                            Dim newSetChain As Double = Val(xdatas(2))
                                            Dim ox As Double
                                            Dim oy As Double
                                            Dim angle As Double
                                            ' The offset is measured from the alignment point at
                                            ' that chainage with zero offset. For example, a point
                                            ' at (1000, 2000) and text moved to (1005, 1997) give
                                            ' delx 5 and dely -3.
                                            myalign2.pointLocation(newSetChain, 0, ox, oy, angle)

                                            Dim myalignanno As New clsALignmentAnnotationEdit
                                            If logIsOn Then
                                                logmessage("commandended", "old alignment annotation edit")
                                            End If

                                            ' When an edit already exists for this alignment and
                                            ' chainage, only its offsets and dragged flag are
                                            ' changed on the object the lookup leaves in
                                            ' myalignanno. A new edit also gets newAngle, which is
                                            ' π minus the alignment angle, so an angle of 0.5
                                            ' gives about 2.642.
                                            If zdat.AlignmentAnnotationEditCollection.returnAnnotationEdit(alignmentID, newSetChain, myalignanno) Then
                                                myalignanno.delx = newSetX - ox
                                                myalignanno.dely = newSetY - oy
                                                myalignanno.dragged = 1
                                            Else
                                                myalignanno = New clsALignmentAnnotationEdit
                                                myalignanno.alignmentID = alignmentID
                                                myalignanno.chainage = newSetChain
                                                myalignanno.delx = newSetX - ox
                                                myalignanno.dely = newSetY - oy
                                                myalignanno.dragged = 1
                                                myalignanno.newAngle = (Math.PI / 2) - angle + (Math.PI / 2)
                                                zdat.AlignmentAnnotationEditCollection.addAlignAnnoEdit(myalignanno)
                                            End If
                                            zdat.AlignmentAnnotationEditCollection.addAlignAnnoEdit(myalignanno)
                                            zdat.AlignmentAnnotationEditCollection.saveEdits()

                                            ' The alignment is relabelled and the drawing
                                            ' refreshed so that the moved text is drawn at the
                                            ' stored offset.
                                            myalign2.labelAlignment(tempAlign, False)

                                            clsACW.updateDrawing()


                                        End If

                                        ' Set-out text is processed only for GRIP_STRETCH, using
                                        ' the insertion point, xdata and string captured when the
                                        ' text was modified.
                                        If setOutTextMoved Then
                                            If e.GlobalCommandName = "GRIP_STRETCH" Then
                                                setOutTextMoved = False
                                                If logIsOn Then
                                                    logmessage("commandended", "old updateSetOutText")
                                                End If
                                                roads.updateSetOutText(newSetXData, newSetX, newSetY, newSetText)
                                                clsACW.updateDrawing()
                                                zdat.ignoreAlignmentModifyEvent = False
                                            End If
                                        End If

                                        ' Commands whose name starts with ARDUV7 return here and
                                        ' skip the node handling below.
                                        If Mid(e.GlobalCommandName, 1, 6) = "ARDUV7" Then

                                            zdat.ignoreAlignmentModifyEvent = False
                                            Return
                                        End If


                                    End If
                                Catch ex As Exception
                                    ' Exceptions from the label and annotation steps are shown
                                    ' only in debug mode. Execution then continues to the node
                                    ' handling.
                                    If showcommandEnded Then
                                        debugPrintException(ex)
                                    End If
                                End Try

                                ' The single queued block xdata is passed to roads.movenodes and
                                ' the list is reset, so each move is applied once.
                                If Not nodeObjectsMoved Is Nothing Then
                                    If logIsOn Then
                                        logmessage("commandended", "movenodes")
                                    End If
                                    roads.movenodes(nodeObjectsMoved)
                                    nodeObjectsMoved = Nothing
                                End If

                                zdat.ignoreAlignmentModifyEvent = False
                            End If
                        End If
                    End If
                End If
            End If
        End If

    End Sub

    Private Sub seeWhatHasChanged(ByVal objectId As ObjectId)

        ' Does nothing until the start-up has been called, which zdat.startUpCalled records.
        If zdat.startUpCalled = 0 Then
            Return
        End If

        If zdat.ignoreAlignmentModifyEvent Then
        End If

    End Sub

    ''' <summary>
    ''' Queues or handles a change by entity type. The guards skip muted periods, alignment writes,
    ''' objects with a zero handle value and non-CSD drawings. Alignments update their state at
    ''' once, while polylines, blocks, text and lines are matched against the label cache and then
    ''' by their xdata tags.
    ''' </summary>
    Private Sub ObjectModified(ByVal sender As Object, ByVal e As ObjectEventArgs)

        If zdat.ignoreAlignmentModifyEvent Then
            Return
        End If
        If zdat.alignmentWriteInProgress Then
            Return
        End If

        If e.DBObject.Handle.Value = 0 Then
            Return
        End If
        If Not IsCSDProject(True) Then
            Return
        End If


        Dim mydxfcode As Long

        Dim mylayout As String

        If undocommand Then
            If logIsOn Then
                Dim xdata() As String
                Dim dxfcode As Long
                clsACW.getXData(e.DBObject.ObjectId, xdata, dxfcode, fixforlong)
                logmessage("UNDO ObjectModified", e.DBObject.ToString & " " & dxfcode)
            End If
        End If

        ' Any type name containing TableRecord, such as a layer or block table record, is skipped
        ' before the layout key is computed.
        If InStr(e.DBObject.ToString, "TableRecord") > 0 Then
            Return
        End If

        If clsACW.IsInModel() Then
            mylayout = "_MODEL_"
        Else
            mylayout = clsACW.returnCurrentLayoutName()
        End If

        Try
            If logIsOn Then
                logmessage("ObjectModifed", e.DBObject.ToString)
            End If

            ' An alignment change marks the alignment list and the intersections as stale and
            ' updates the stored Civil alignment id. Every renamed pair returned by
            ' GetRenamedAlignments is forwarded to roads.arduv7ChangeAlignmentName, and the
            ' alignment is then passed in as MODIFIED.
            If e.DBObject.ToString = alignmentObj Then
                zdat.alignmentListCreated = False
                alignmentModified = True
                zdat.intersectionsHaveBeenCalculated = False
                zdat.AlignmentHasBeenModified = True

                myalign.UpdateC3DAlignmentID(e.DBObject)


                Dim renamedAlignments As Dictionary(Of String, String) = myalign.GetRenamedAlignments

                For Each anitem As KeyValuePair(Of String, String) In renamedAlignments
                    roads.arduv7ChangeAlignmentName(Nothing, anitem.Key, anitem.Value)
                Next


                If logIsOn Then
                    logmessage("ObjectModifed", "ALignment")
                End If

                If Not myalign Is Nothing Then
                    myalign.passInAmendedAlignments(e.DBObject.ObjectId, "", "MODIFIED")
                End If

                Return

            End If
            If isPolyline2d(e.DBObject.ToString) Then
                Dim MyXdata(0) As String

                Dim accessThisPolyline As Boolean = False
                If logIsOn Then
                    logmessage("ObjectModifed", "Polyline")
                End If

                ' Only polylines owned by a model or paper space block, such as *MODEL_SPACE or
                ' *PAPER_SPACE0, are queued later. Contains is case-sensitive, which is why both
                ' sides are upper-cased.
                Try
                    Dim lnitem As Entity = e.DBObject
                    Dim theBlockName As String = Trim(UCase(lnitem.BlockName))
                    If theBlockName.Contains(UCase("*Model_Space")) Or theBlockName.Contains(UCase("*Paper_Space")) Then
                        accessThisPolyline = True
                    Else
                        If logIsOn Then
                            logmessage("ObjectModifed", "temporary polyline")
                        End If
                    End If
                Catch ex As Exception

                End Try
                clsACW.getXData(e.DBObject.ObjectId, MyXdata, mydxfcode, fixforlong)

                ' random labels
                Try
                    If Not (zdat.dictionaryData Is Nothing) Then
                        Dim anitem As clsMyObjectModified
                        anitem = zdat.dictionaryData.findCacheAndENtity(mydxfcode, mylayout, "P", fixforlong)
                        If Not anitem Is Nothing Then
                            labelItemModified.Add(anitem)
                            If logIsOn Then
                                logmessage("ObjectModifed", "polyline added to labelItemModified")
                            End If
                            Return
                        End If
                    End If

                Catch ex As Exception

                End Try
                ' The order is label cache, then label xdata, then the XTAL prefix. An XTAL
                ' polyline is queued even when it is not in model or paper space.
                If Not UBound(MyXdata) < 2 Then

                    If labelsObjectEdited(MyXdata(2)) Then
                        randomtextmoved = True
                        Dim rmove As New clsRandomMoveEntity
                        rmove.xdata = MyXdata(2)
                        rmove.entitytype = "P"
                        zdat.randomtextmoves.Add(rmove)
                        If logIsOn Then
                            logmessage("ObjectModifed", "polyline added to randomtextmoves")
                        End If

                        Return
                    Else
                        If Mid(MyXdata(2), 1, 4) = "XTAL" Then
                            If Not polyLineObjID.Contains(e.DBObject.ObjectId) Then
                                polyLineObjID.Add(e.DBObject.ObjectId)
                            End If
                            gripEditAlignmentPolyline = True
                            polyLineModified = True
                            gripEditXDATA = MyXdata(2)
                            If logIsOn Then
                                logmessage("ObjectModifed", "polyline added to polyLineObjID")
                            End If
                            Return
                        End If
                    End If

                End If
                ' Any other polyline sets polyLineModified, but only one in model or paper space
                ' is added to the id queue.
                polyLineModified = True

                If accessThisPolyline Then
                    If Not polyLineObjID.Contains(e.DBObject.ObjectId) Then
                        polyLineObjID.Add(e.DBObject.ObjectId)
                    End If
                    If logIsOn Then
                        logmessage("ObjectModifed", "polyline added to polyLineObjID 2")
                    End If
                End If
                Return
            End If


            If isBlockReference(e.DBObject.ToString) Then
                Dim MyXdata(0) As String
                ' random labels

                If logIsOn Then
                    logmessage("ObjectModifed", "Block")
                End If

                clsACW.getXData(e.DBObject.ObjectId, MyXdata, mydxfcode, fixforlong)

                Try
                    If Not (zdat.dictionaryData Is Nothing) Then
                        Dim anitem As clsMyObjectModified
                        anitem = zdat.dictionaryData.findCacheAndENtity(mydxfcode, mylayout, "B", fixforlong)
                        If Not anitem Is Nothing Then
                            labelItemModified.Add(anitem)
                            If logIsOn Then
                                logmessage("ObjectModifed", "added to labelItemModified block")
                            End If

                            Return
                        End If
                    End If

                Catch ex As Exception

                End Try
                If UBound(MyXdata) = 0 Then

                Else
                    ' An enquire block is acted on at once. The integer in its second pipe field
                    ' and the block's insertion point are passed to roads.updateEnquire, and the
                    ' handler returns.
                    If InStr(MyXdata(2), clsARDXDataID.enquireObjects()) > 0 Then
                        Dim mysplts() As String = Split(MyXdata(2), "|")
                        Dim assymbid As Integer = Val(mysplts(1))
                        Dim newx As Double
                        Dim newy As Double
                        clsACW.getBlockXY(e.DBObject.ObjectId, newx, newy)
                        If logIsOn Then
                            logmessage("ObjectModifed", "roads.updateEnquire " & newx.ToString & " " & newy.ToString)
                        End If
                        roads.updateEnquire(newx, newy, assymbid)
                        Return
                    End If

                    ' A block can be both a moved label and a moved node, because both tests run
                    ' on the same xdata.
                    If labelsObjectEdited(MyXdata(2)) Then
                        randomtextmoved = True
                        Dim rmove As New clsRandomMoveEntity
                        rmove.xdata = MyXdata(2)
                        rmove.entitytype = "B"
                        zdat.randomtextmoves.Add(rmove)
                        If logIsOn Then
                            logmessage("ObjectModifed", "zdat.randomtextmoves.Add(anitem) BLOCK")
                        End If

                    End If
                    If nodesobjectsmovedByUser(MyXdata(2)) Then
                        nodeObjectsMoved = New List(Of String)
                        nodeObjectsMoved.Add(MyXdata(2))
                        If logIsOn Then
                            logmessage("ObjectModifed", " nodeObjectsMoved.Add(myxdata(2)) BLOCK")
                        End If
                    End If
                End If
                Return
            End If


            If isText(e.DBObject.ToString) Then
                Dim MyXdata(0) As String


                clsACW.getXData(e.DBObject.ObjectId, MyXdata, mydxfcode, fixforlong)
                If logIsOn Then
                    logmessage("ObjectModifed", "Text")
                End If

                ' random labels

                Try
                    If Not (zdat.dictionaryData Is Nothing) Then
                        Dim anitem As clsMyObjectModified
                        anitem = zdat.dictionaryData.findCacheAndENtity(mydxfcode, mylayout, "T", fixforlong)
                        If Not anitem Is Nothing Then
                            labelItemModified.Add(anitem)
                            If logIsOn Then
                                logmessage("ObjectModifed", "Added to labelItemModified")
                            End If

                            Return
                        End If
                    End If
                Catch ex As Exception

                End Try

                If UBound(MyXdata) = 0 Then
                Else
                    ' "SET|" anywhere in the xdata marks set-out text, and a "T|" prefix marks
                    ' alignment annotation. Both store the text's position and string for
                    ' commandEnded, and a later text in the same command overwrites them.
                    If InStr(MyXdata(2), "SET|") > 0 Then
                        Dim mytext As String = ""
                        Dim inserx As Double
                        Dim insery As Double

                        clsACW.getTextXY(e.DBObject.ObjectId, inserx, insery, mytext)
                        newSetX = inserx
                        newSetY = insery
                        newSetXData = MyXdata(2)
                        newSetText = mytext
                        setOutTextMoved = True
                        If logIsOn Then
                            logmessage("ObjectModifed", "SET")
                        End If

                    ElseIf Mid(MyXdata(2), 1, 2) = "T|" Then

                        Dim inserx As Double
                        Dim insery As Double
                        Dim mytext As String = ""
                        alignAnnotationTextMoved = True
                        clsACW.getTextXY(e.DBObject.ObjectId, inserx, insery, mytext)
                        newSetX = inserx
                        newSetY = insery
                        newSetXData = MyXdata(2)
                        newSetText = mytext
                        If logIsOn Then
                            logmessage("ObjectModifed", "T")
                        End If

                    Else
                        If labelsObjectEdited(MyXdata(2)) Then
                            randomtextmoved = True
                            Dim rmove As New clsRandomMoveEntity
                            rmove.xdata = MyXdata(2)
                            rmove.entitytype = "T"
                            zdat.randomtextmoves.Add(rmove)
                            If logIsOn Then
                                logmessage("ObjectModifed", "added to randomtextmoves")
                            End If

                        End If
                    End If
                End If
                Return
            End If

            If isLine(e.DBObject.ToString) Then
                Dim MyXdata(0) As String
                clsACW.getXData(e.DBObject.ObjectId, MyXdata, mydxfcode, fixforlong)
                ' A line modification empties the polyline queue only of ids left from an earlier
                ' command; polylines modified in this command stay queued for commandEnded.
                If Not polyLineModified Then polyLineObjID.Clear()
                If logIsOn Then
                    logmessage("ObjectModifed", "Line")
                End If
                ' Lines without xdata are queued for the pipe checks. DELTRI lines trigger
                ' updatetriangles with Nothing and False, unlike the erase path, which passes the
                ' line's id and True.
                If UBound(MyXdata) = 0 Then
                    lineObjID.Add(e.DBObject.ObjectId)
                    lineModified = True
                    If logIsOn Then
                        logmessage("ObjectModifed", "Added to lineObjID")
                    End If
                    Return
                Else
                    If InStr(MyXdata(2), "DELTRI|") > 0 Then
                        If logIsOn Then
                            logmessage("ObjectModifed", "DELTRI.  Calling updateTriangles ")
                        End If
                        roads.updatetriangles(Nothing, False)

                    ElseIf InStr(MyXdata(2), "CONTXLINE|") > 0 Then
                        If logIsOn Then
                            logmessage("ObjectModifed", "CONTXLINE.  Calling updateContourLineSpec ")
                        End If
                        roads.updateContourLineSpec(e.DBObject.ObjectId, False, MyXdata(2))
                    Else
                        If logIsOn Then
                            logmessage("ObjectModifed", "XBYLINE.  Calling updateXSectByLine ")
                        End If
                        ' Every xdata entry from index 2 upward is scanned, so a line carrying
                        ' several XBYLINE tags gets one updateXSectByLine call for each.
                        For i As Integer = 2 To UBound(MyXdata)
                            If InStr(MyXdata(i), "XBYLINE|") > 0 Then
                                roads.updateXSectByLine(e.DBObject.ObjectId, MyXdata(i))
                            End If
                        Next

                    End If
                End If
                Return
            End If
        Catch ex As Exception
            ' Any exception in the modification handling is discarded, so one failed lookup does
            ' not stop the command.
            Dim bp As Integer = 1
        End Try

    End Sub


End Class
#End If
