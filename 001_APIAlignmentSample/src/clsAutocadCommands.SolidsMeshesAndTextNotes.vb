' Adds commands that build sample 3D geometry in model space (a polyface mesh, a lofted solid, a
' planar surface faceted into a subdivision mesh, and an empty solid), a command that copies a
' paper-space viewport boundary into model space, and thin commands that hand work to the roads
' module. The geometry commands share one pattern: get the model space record for write inside a
' transaction, append and register new entities, turn the active viewport to an isometric
' direction, refresh the tiled viewports, then commit. The wrapper commands share a fixed order:
' startUpChecks, then checkCommand, then setPipeReference, then the roads call, with exceptions
' routed to debugPrintException.
Imports Bricscad.ApplicationServices
Imports Bricscad.EditorInput
Imports Teigha.DatabaseServices
Imports Teigha.Runtime
Imports Teigha.Geometry
Imports System.Runtime.InteropServices
Imports ardLibraries
Imports ardDrainage
Imports Teigha

Partial Public Class clsAutocadCommands

    ''' <summary>
    ''' Builds a four-vertex, four-face polyface mesh from hard-coded points and shows it in an
    ''' isometric view.
    ''' </summary>
    <CommandMethod("CreatePolyfaceMesh")> _
      Public Sub CreatePolyfaceMesh()
        Dim doc As Document = _
          Application.DocumentManager.MdiActiveDocument
        Dim db As Database = doc.Database
        
        Using tr As Transaction = db.TransactionManager.StartTransaction
            Dim bt As BlockTable = tr.GetObject(db.BlockTableId, _
                                     OpenMode.ForRead)
            Dim btr As BlockTableRecord = _
              tr.GetObject(bt(BlockTableRecord.ModelSpace), _
                           OpenMode.ForWrite)

            Using pface As New PolyFaceMesh()
                ' The mesh is appended and registered before any vertex or face record is added,
                ' so those subentities have an owner that is already in the database.
                btr.AppendEntity(pface)
                tr.AddNewlyCreatedDBObject(pface, True)
                ' The first three points form a triangle in the plane z = 0, and (5,5,5) sits
                ' above it as an apex. Together they make a closed four-sided solid shape.
                Dim pts As New Point3dCollection()
                pts.Add(New Point3d(0, 0, 0))
                pts.Add(New Point3d(10, 0, 0))
                pts.Add(New Point3d(5, 10, 0))
                pts.Add(New Point3d(5, 5, 5))
                For Each pt As Point3d In pts
                    Dim pv As New PolyFaceMeshVertex(pt)
                    ' Vertices are numbered by the order they are appended, starting at 1. The
                    ' face records below use those numbers.
                    pface.AppendVertex(pv)
                    tr.AddNewlyCreatedDBObject(pv, True)
                Next

                ' The fourth index repeats vertex 1, so this face has only three distinct corners:
                ' the base triangle (0,0,0), (10,0,0), (5,10,0).
                Using recA As _
                    New FaceRecord(1, 2, 3, 1)
                    pface.AppendFaceRecord(recA)
                    tr.AddNewlyCreatedDBObject(recA, True)
                End Using
                Using recB As _
                    New FaceRecord(1, 4, 3, 1)
                    pface.AppendFaceRecord(recB)
                    tr.AddNewlyCreatedDBObject(recB, True)
                End Using
                Using recC As _
                    New FaceRecord(1, 2, 4, 1)
                    pface.AppendFaceRecord(recC)
                    tr.AddNewlyCreatedDBObject(recC, True)
                End Using
                ' This face joins (10,0,0), (5,10,0) and the apex (5,5,5). It closes the last
                ' side, so every edge of the shape is shared by two faces.
                Using recD As _
                    New FaceRecord(2, 3, 4, 2)
                    pface.AppendFaceRecord(recD)
                    tr.AddNewlyCreatedDBObject(recD, True)
                End Using

                Using s As New Solid3d()
                End Using
            End Using

            ' Set a decent viewport
            Dim vptr As ViewportTableRecord = _
              tr.GetObject(doc.Editor.ActiveViewportId, _
                           OpenMode.ForWrite)
            ' ViewDirection points from the target toward the camera. (-1,-1,1) therefore looks
            ' down from the -X, -Y, +Z side, which gives a south-west isometric view.
            vptr.ViewDirection = New Vector3d(-1, -1, 1)
            ' Pushes the edited viewport table record back to the on-screen viewports so the new
            ' direction is displayed.
            doc.Editor.UpdateTiledViewportsFromDatabase()

            ' Commit is the last step. If the Using block disposes the transaction without it,
            ' every appended entity and the view change are rolled back.
            tr.Commit()
        End Using
    End Sub

    ''' <summary>
    ''' Lofts a solid between two closed four-sided 3D polylines and shows it in an isometric view.
    ''' </summary>
    <CommandMethod("CreateLoft")> _
    Public Sub CreateLoft()
        Dim doc As Document = _
Application.DocumentManager.MdiActiveDocument
        Dim db As Database = doc.Database

        Using tr As Transaction = db.TransactionManager.StartTransaction
            Dim bt As BlockTable = tr.GetObject(db.BlockTableId, OpenMode.ForRead)
            Dim btr As BlockTableRecord = tr.GetObject(bt(BlockTableRecord.ModelSpace), OpenMode.ForWrite)
            ' The first profile is a 10 x 10 square lying in the plane x = 0.
            Dim pts As New Point3dCollection()
            pts.Add(New Point3d(0, 0, 0))
            pts.Add(New Point3d(0, 10, 0))
            pts.Add(New Point3d(0, 10, 10))
            pts.Add(New Point3d(0, 0, 10))
            Dim pl As Polyline3d = New Polyline3d(Poly3dType.SimplePoly, pts, False)
            ' Closing the polyline joins the last vertex back to the first, so the profile is a
            ' closed loop and the loft yields a solid, not an open surface.
            pl.Closed = True
            btr.AppendEntity(pl)
            tr.AddNewlyCreatedDBObject(pl, True)
            ' The second profile has the same Y and Z corners, but X runs from 5 to 6. This places
            ' it in the tilted plane x = 5 + y/10, and the loft joins the two profiles across that
            ' skew.
            pts = New Point3dCollection()
            pts.Add(New Point3d(5, 0, 0))
            pts.Add(New Point3d(6, 10, 0))
            pts.Add(New Point3d(6, 10, 10))
            pts.Add(New Point3d(5, 0, 10))
            Dim pl2 As Polyline3d = New Polyline3d(Poly3dType.SimplePoly, pts, False)
            pl2.Closed = True
            btr.AppendEntity(pl2)
            tr.AddNewlyCreatedDBObject(pl2, True)
            ' The loft follows the order of the cross sections in this array: pl first, then pl2.
            Dim curves(1) As Entity
            curves(0) = pl
            curves(1) = pl2
            Using s As New Solid3d()
                btr.AppendEntity(s)
                tr.AddNewlyCreatedDBObject(s, True)
                ' The solid is already in model space when the loft geometry is written into it.
                ' Nothing is passed for guide curves and path, so the shape comes only from the
                ' two sections and default LoftOptions.
                s.CreateLoftedSolid(curves, Nothing, Nothing, New LoftOptions())
            End Using
            ' Set a decent viewport
            Dim vptr As ViewportTableRecord = tr.GetObject(doc.Editor.ActiveViewportId, OpenMode.ForWrite)
            vptr.ViewDirection = New Vector3d(-1, -1, 1)
            doc.Editor.UpdateTiledViewportsFromDatabase()
            tr.Commit()
        End Using
    End Sub

    ''' <summary>
    ''' Uses two transactions. The first creates a 5 x 5 planar surface and commits it. The second
    ''' reopens it by its id and adds a subdivision mesh faceted from it. id is the only link
    ''' between the two.
    ''' </summary>
    <CommandMethod("CreateSurface")> _
    Public Sub CreateSurface()
        Dim doc As Document = Application.DocumentManager.MdiActiveDocument
        Dim db As Database = doc.Database
        ' Starts as a null ObjectId and receives the surface's id from AppendEntity in the first
        ' transaction.
        Dim id As ObjectId = New ObjectId
        Using tr As Transaction = db.TransactionManager.StartTransaction
            Dim bt As BlockTable = tr.GetObject(db.BlockTableId, OpenMode.ForRead)
            Dim btr As BlockTableRecord = tr.GetObject(bt(BlockTableRecord.ModelSpace), OpenMode.ForWrite)
            Dim pts As New Point3dCollection()
            pts.Add(New Point3d(0, 0, 0))
            pts.Add(New Point3d(5, 0, 0))
            pts.Add(New Point3d(5, 5, 0))
            pts.Add(New Point3d(0, 5, 0))
            ' The four true flags make all four edges of the square face visible.
            Dim f As Face = New Face(pts(0), pts(1), pts(2), pts(3), True, True, True, True)
            Dim s As Surface = New Surface
            s.SetDatabaseDefaults()
            ' Surface.CreateFrom builds the surface from the face, and the object it returns is
            ' the one appended below.
            s = Surface.CreateFrom(f)
            id = btr.AppendEntity(s)
            tr.AddNewlyCreatedDBObject(s, True)
            Dim vptr As ViewportTableRecord = tr.GetObject(doc.Editor.ActiveViewportId, OpenMode.ForWrite)
            vptr.ViewDirection = New Vector3d(-1, -1, 1)
            doc.Editor.UpdateTiledViewportsFromDatabase()
            tr.Commit()
        End Using
        ' This transaction starts only after the first commit, so the surface it opens is already
        ' database-resident.
        Using tr As Transaction = db.TransactionManager.StartTransaction
            Dim bt As BlockTable = tr.GetObject(db.BlockTableId, OpenMode.ForRead)
            Dim btr As BlockTableRecord = tr.GetObject(bt(BlockTableRecord.ModelSpace), OpenMode.ForWrite)
            Dim s As Surface = tr.GetObject(id, OpenMode.ForRead)
            Dim faceterData As MeshFaceterData = New MeshFaceterData()
            faceterData.FaceterMeshType = 0
            ' A maximum edge length of 0.5 on a 5-unit square means each side is split into at
            ' least 10 facet edges.
            faceterData.FaceterMaxEdgeLength = 0.5
            Dim meshData As MeshDataCollection = SubDMesh.GetObjectMesh(s, faceterData)
            Dim sMesh As SubDMesh = New SubDMesh()
            sMesh.SetDatabaseDefaults()
            ' The vertex and face arrays come straight from the faceter result. The last argument
            ' is the smoothing level of the new mesh.
            sMesh.SetSubDMesh(meshData.VertexArray, meshData.FaceArray, 1)
            btr.AppendEntity(sMesh)
            tr.AddNewlyCreatedDBObject(sMesh, True)
            ' The faceted mesh is added next to the original surface, so the drawing keeps both.
            tr.Commit()
        End Using
    End Sub

    ''' <summary>
    ''' Builds six transient surfaces from groups of four hard-coded points, disposes them, appends
    ''' a new Solid3d to model space, and sets the isometric view.
    ''' </summary>
    <CommandMethod("CreateSolid")> _
    Public Sub CreateSolid()
        Dim doc As Document = Application.DocumentManager.MdiActiveDocument
        Dim db As Database = doc.Database
        Dim id As ObjectId = New ObjectId
        Using tr As Transaction = db.TransactionManager.StartTransaction
            Dim bt As BlockTable = tr.GetObject(db.BlockTableId, OpenMode.ForRead)
            Dim btr As BlockTableRecord = tr.GetObject(bt(BlockTableRecord.ModelSpace), OpenMode.ForWrite)
            ' The last four points are the corners of a 10 x 10 square in the plane x = 25. Points
            ' 1 to 4 lie in or near the plane x = 0 on the opposite side.
            Dim pts As New Point3dCollection()
            pts.Add(New Point3d(0, 0, 0))
            pts.Add(New Point3d(2, 2, 0))
            pts.Add(New Point3d(0, 10, 0))
            pts.Add(New Point3d(0, 10, 10))
            pts.Add(New Point3d(0, 0, 10))
            pts.Add(New Point3d(25, 0, 0))
            pts.Add(New Point3d(25, 10, 0))
            pts.Add(New Point3d(25, 10, 10))
            pts.Add(New Point3d(25, 0, 10))
            'Define six new surfaces
            Dim srf As Surface
            Dim SrfArr As Surface() = New Surface(5) {}
            Dim IdArr2 As IntegerCollection = New IntegerCollection()
            Dim i As Integer
            For i = 1 To 6
                IdArr2.Add(1)
            Next
            ' Each call passes four corners of one side, in the order they become the face's
            ' corners. The results fill SrfArr from index 0 to 5.
            srf = addsurface(pts(1), pts(2), pts(3), pts(4))
            SrfArr(0) = srf
            srf = addsurface(pts(5), pts(6), pts(7), pts(8))
            SrfArr(1) = srf
            srf = addsurface(pts(1), pts(2), pts(6), pts(5))
            SrfArr(2) = srf
            srf = addsurface(pts(4), pts(3), pts(7), pts(8))
            SrfArr(3) = srf
            srf = addsurface(pts(2), pts(6), pts(7), pts(3))
            SrfArr(4) = srf
            srf = addsurface(pts(1), pts(5), pts(8), pts(4))
            SrfArr(5) = srf
            ' The surfaces are not appended to the drawing, so they are released here.
            For Each srf In SrfArr
                srf.Dispose()
            Next
            Using sol As Solid3d = New Solid3d()
                btr.AppendEntity(sol)
                tr.AddNewlyCreatedDBObject(sol, True)
            End Using
            Dim vptr As ViewportTableRecord = tr.GetObject(doc.Editor.ActiveViewportId, OpenMode.ForWrite)
            vptr.ViewDirection = New Vector3d(-1, -1, 1)
            doc.Editor.UpdateTiledViewportsFromDatabase()
            tr.Commit()
        End Using
    End Sub

    ''' <summary>
    ''' Creates a surface from a four-cornered face with all edges visible and applies database
    ''' defaults. The caller owns the returned object and must either append it to a block or
    ''' dispose it, as CreateSolid does.
    ''' </summary>
    Public Function addsurface(ByVal p1 As Point3d, ByVal p2 As Point3d, ByVal p3 As Point3d, ByVal p4 As Point3d) As Surface
        Dim f As Face = New Face(p1, p2, p3, p4, True, True, True, True)
        Dim s As Surface = Surface.CreateFrom(f)
        s.SetDatabaseDefaults()
        Return s
    End Function

    <CommandMethod("AddTextNote")> _
  Public Sub AddTextNote()
        Dim doc As Document = Application.DocumentManager.MdiActiveDocument
        Dim ed As Editor = doc.Editor
        Dim dbTM As TransactionManager = doc.TransactionManager
        Dim db As Database = doc.Database

        ' The prompt and reject texts start with a line feed so that they begin on a fresh
        ' command-line row.
        Dim lpo As New PromptEntityOptions("" & vbLf & "Select a line")
        lpo.SetRejectMessage("" & vbLf & "Selected entity is NOT a line, try again...")
        ' Passing False as the match flag lets classes derived from Line pass the filter as well
        ' as Line itself.
        lpo.AddAllowedClass(GetType(Line), False)
        Dim lpr As PromptEntityResult = ed.GetEntity(lpo)
        ' Any status other than OK, such as a cancel, prints the message and ends the command
        ' before a transaction is started.
        If lpr.Status <> PromptStatus.OK Then
            ed.WriteMessage("Selection error - aborting")
            Return
        End If

        Dim ltr As Transaction = dbTM.StartTransaction()
        ltr.Dispose()
    End Sub

    ''' <summary>
    ''' UsePickSet lets the command read the pickfirst selection that was active when it started.
    ''' </summary>
    <CommandMethod("VPTOMSVB", CommandFlags.UsePickSet)> _
    Public Sub VPTOMSVB()

        Dim doc As Document = Application.DocumentManager.MdiActiveDocument
        Dim db As Database = doc.Database
        Dim ed As Editor = doc.Editor

        ' Viewports and their clip boundaries belong to paper space, so the selection has to
        ' happen there.
        ed.SwitchToPaperSpace()

        Dim peo As New PromptEntityOptions( _
          vbCrLf & "Select a viewport: ")
        peo.AllowNone = False
        peo.SetRejectMessage(vbCrLf & "Need to select a viewport!")
        ' The list holds Viewport plus closed curve and region types that can serve as the clip
        ' boundary of a non-rectangular viewport. True accepts only those exact classes.
        peo.AddAllowedClass(GetType(Viewport), True)
        peo.AddAllowedClass(GetType(Circle), True)
        peo.AddAllowedClass(GetType(Polyline), True)
        peo.AddAllowedClass(GetType(Polyline2d), True)
        peo.AddAllowedClass(GetType(Polyline3d), True)
        peo.AddAllowedClass(GetType(Ellipse), True)
        peo.AddAllowedClass(GetType(Region), True)
        peo.AddAllowedClass(GetType(Spline), True)
        peo.AddAllowedClass(GetType(Face), True)
        Dim per As PromptEntityResult = ed.GetEntity(peo)
        ' A cancelled or failed pick returns before any transaction is opened.
        If per.Status <> PromptStatus.OK Then
            Return
        End If

        Using tr As Transaction = db.TransactionManager.StartTransaction()
            ' We'll store either a circular or non-circular 
            ' viewport entity in a single variable
            Dim view As Entity = Nothing

            ' We'll use a separate, AutoCAD-specific variable
            ' to store either only a circular viewport
            Dim vport As Viewport = Nothing

            ' Open the the selected object for read
            Dim ent As Entity = _
              per.ObjectId.GetObject(OpenMode.ForRead)

            ' If we have a viewport, we're already good
            ' to go
            If TypeOf ent Is Viewport Then
                ' Cast the entity to the more specific
                ' AutoCAD object, just for convenience in 
                ' the pick-point enabled case

                vport = ent

                ' Grab the extents to get our height & width

                Dim ext As Extents3d = _
                  vport.GeometricExtents
                ' The size comes from the viewport's paper-space extents. For example, extents
                ' from (10,5) to (110,80) give a width of 100 and a height of 75.
                Dim vpWidth As Double = _
                  ext.MaxPoint.X - ext.MinPoint.X
                Dim vpHeight As Double = _
                  ext.MaxPoint.Y - ext.MinPoint.Y

                ' Create a polyline the same size as the 
                ' AutoCAD viewport

                Dim myView As New Polyline(4)
                ' The rectangle is built at the origin and not at the viewport's position. Its own
                ' extents are used later as the source point of the alignment, so the placement
                ' does not change the result.
                myView.AddVertexAt( _
                  0, New Point2d(0, 0), 0.0, -1.0, -1.0)
                myView.AddVertexAt( _
                  1, New Point2d(vpWidth, 0), 0.0, -1.0, -1.0)
                myView.AddVertexAt( _
                  2, New Point2d(vpWidth, vpHeight), 0.0, -1.0, -1.0)
                myView.AddVertexAt( _
                  3, New Point2d(0, vpHeight), 0.0, -1.0, -1.0)
                myView.Closed = True

                ' Set our view variable to be that new polyline
                view = myView
            Else
                ' If we don't have a viewport, the other 
                ' possibility is that we have a clipped one
                ' that uses a closed entity as its clip 
                ' boundary.

                ' In this case, we need to ask AutoCAD for the 
                ' ObjectId.
                Dim clip As ObjectId = _
                  LayoutManager.Current. _
                  GetNonRectangularViewportIdFromClipId(ent.Id)

                ' We obviously have to reject it if not (which
                ' is the reason why we don't force-cast it
                ' here).

                If clip = ObjectId.Null Then
                    ' Not circular or non-rectangular, reject it
                    vport = Nothing
                Else
                    ' Opening and casting the viewport object
                    vport = clip.GetObject( _
                      OpenMode.ForRead)
                    ' Cloning the object still returns an Entity
                    view = ent.Clone()
                End If
            End If

            ' Check that we have a viewport variable
            If vport Is Nothing Then
                ' This path is reached for a plain curve that does not clip any viewport. Nothing
                ' has been changed, so the commit only closes the transaction.
                ed.WriteMessage( _
                vbCrLf & "Selected object is not a viewport!")
                tr.Commit()
                Return
            End If

            ' If the viewport is off, we still want it for now
            If Not vport.On Then
                ' The viewport was opened for read, so it must be upgraded before On can be set.
                vport.UpgradeOpen()
                vport.On = True
            End If

            ' Switch to model space
            ed.SwitchToModelSpace()

            ' This is what we'll temporarily use to size
            ' our model view
            Application. _
              SetSystemVariable("CVPORT", vport.Number)

            ' Get the centre of the current view
            Dim targetHt As Point3d = _
              Application. _
                GetSystemVariable("VIEWCTR")

            ' Now the extents
            Dim view_ext As Extents3d = view.GeometricExtents
            ' These are paper-space extents of either the new rectangle or the cloned clip entity.
            Dim vp_extent3d As Extents3d = view_ext
            ' Figure out the center
            Dim vp_min As Point3d = vp_extent3d.MinPoint
            Dim vp_max As Point3d = vp_extent3d.MaxPoint
            ' The centre is the midpoint of the extents. For example, the 100 x 75 rectangle gives
            ' (50, 37.5, 0). The Y span of the extents, 75 here, becomes the paper-space size used
            ' for scaling.
            Dim cen As New Point3d( _
              (vp_min.X + vp_max.X) / 2.0, _
              (vp_min.Y + vp_max.Y) / 2.0, _
              (vp_min.Z + vp_max.Z) / 2.0)
            ' And the height
            Dim width As Double = vp_max.Y - vp_min.Y

            ' Now we need to figure out how to translate the
            ' plane containing our copy to the actual AutoCAD
            ' viewport.

            ' First we need to work out the vectors that form
            ' the plane.
            ' We'll start with the viewport's view direction

            Dim view_vec As Vector3d = vport.ViewDirection

            ' From this, we work out two conveniently 
            ' perpendicular vectors.

            Dim plane_bottom As Vector3d = _
              view_vec.GetPerpendicularVector.GetNormal

            ' Crossing the view direction with a perpendicular vector gives a third vector at
            ' right angles to both. The three vectors together form the frame of the viewport's
            ' view plane.
            Dim plane_left As Vector3d = _
              view_vec.CrossProduct(plane_bottom).GetNormal

            ' The view direction is normalised only after the cross product so that all three axes
            ' passed to AlignCoordinateSystem have unit length. That call then maps the WCS axes
            ' at cen onto this frame at targetHt.
            view_vec = view_vec.GetNormal

            ' Now we work out a transform to translate our
            ' object from the current coordinate system to
            ' the viewport's WCS

            Dim mtx As Matrix3d _
              = Matrix3d.AlignCoordinateSystem( _
                cen, _
                Vector3d.XAxis, _
                Vector3d.YAxis, _
                Vector3d.ZAxis, _
                targetHt, _
                plane_bottom, _
                plane_left, _
                view_vec)

            ' And apply it to our object
            view.TransformBy(mtx)

            ' Now we need to scale it by the current DCS's 
            ' width (which is 1.0 if we're in PS)

            mtx = Matrix3d.Scaling(vport.ViewHeight / width, _
                                   targetHt)
            ' Scaling about targetHt leaves the centre fixed. For example, if the viewport shows
            ' 300 model units of height through a 75-unit-tall boundary, the factor is 300 / 75 =
            ' 4.
            view.TransformBy(mtx)

            ' If the view had a twist, we want to twist it 
            ' back so that it matches up with what's seen 
            ' in the viewport

            mtx = Matrix3d.Rotation( _
              -vport.TwistAngle, _
              view_vec, _
              targetHt)
            ' The rotation turns by the negative twist angle about the view direction, through the
            ' same centre, so the outline matches what the viewport displays.
            view.TransformBy(mtx)

            ' Open the BlockTable for read
            ' (to get model space BT Record)
            Dim bt As BlockTable = _
              db.BlockTableId.GetObject(OpenMode.ForRead)

            ' We need the Model Space BTR so we can add to it
            Dim ms As BlockTableRecord = _
              bt(BlockTableRecord.ModelSpace).GetObject( _
                OpenMode.ForWrite)

            ' The transformed boundary is appended to model space in the same transaction. It is
            ' only kept if the commit below runs.
            ms.AppendEntity(view)
            tr.AddNewlyCreatedDBObject(view, True)

            ' Switch back to paper space
            ed.SwitchToPaperSpace()
            ' The commit comes after the switch back, so the user ends in paper space while the
            ' new boundary is saved in model space.
            tr.Commit()

        End Using

    End Sub


    ''' <summary>
    ''' Stops if startUpChecks returns False or checkCommand returns True. Otherwise it sets the
    ''' pipe reference and then calls the roads routine.
    ''' </summary>
    <CommandMethod("ARDUV7ReadPoly")> _
          Public Sub arduv7ReadPoly()

        Dim result As startUpResult
        If startUpChecks(False, False, False, True, result, "|CRP") = False Then Return

        If ardLibraries.checkCommand("ARDUV7ReadPoly") = True Then Return

       
        Try
            setPipeReference()
            roads.arduv7ReadPoly()

        Catch System_exception As System.ArgumentOutOfRangeException

            ' An ArgumentOutOfRangeException shows a message box and is also printed for
            ' debugging. Any other exception is only printed.
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(System_exception)

        Catch ex As System.Exception
            debugPrintException(ex)

        End Try


    End Sub


    ''' <summary>
    ''' Follows the same check, pipe-reference and roads-call order as arduv7ReadPoly.
    ''' </summary>
    <CommandMethod("ARDUV7GOO")> Public Sub ARDUV7GOO()

        Dim result As startUpResult
        If startUpChecks(False, False, False, True, result, "|CRP") = False Then Return

        If ardLibraries.checkCommand("ARDUV7GOO") = True Then Return


        Try
            setPipeReference()
            roads.ARDUV7GOO()

        Catch System_exception As System.ArgumentOutOfRangeException

            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(System_exception)

        Catch ex As System.Exception
            debugPrintException(ex)

        End Try
    End Sub

    ''' <summary>
    ''' Runs the same roads.ARDUV7GOO routine as the ARDUV7GOO command, but is registered under a
    ''' different command name.
    ''' </summary>
    <CommandMethod("ZG")> Public Sub ZG()

        Dim result As startUpResult
        If startUpChecks(False, False, False, True, result, "|CRP") = False Then Return

        If ardLibraries.checkCommand("ZG") = True Then Return


        Try
            setPipeReference()
            roads.ARDUV7GOO()

        Catch System_exception As System.ArgumentOutOfRangeException

            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(System_exception)

        Catch ex As System.Exception
            debugPrintException(ex)

        End Try
    End Sub


    ''' <summary>
    ''' Session runs the command in the application context, and DocExclusiveLock makes it lock the
    ''' document exclusively while it runs. The two flag values are added together to combine them.
    ''' </summary>
    <CommandMethod("arduv7NPWaterSupplySpecifyProfiles", CommandFlags.Session + CommandFlags.DocExclusiveLock)> Public Sub arduv7NPWaterSupplySpecifyProfiles()

        Dim result As startUpResult
        If startUpChecks(False, False, False, True, result, "|CRP") = False Then Return

        If ardLibraries.checkCommand("ZG") = True Then Return


        Try
            setPipeReference()
            roads.arduv7NPWaterSupplySpecifyProfiles()

        Catch System_exception As System.ArgumentOutOfRangeException

            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(System_exception)

        Catch ex As System.Exception
            debugPrintException(ex)

        End Try
    End Sub


    ''' <summary>
    ''' Uses the same Session and exclusive-lock flags as the previous command, then follows the
    ''' standard wrapper order before calling roads.arduv7NPVGE.
    ''' </summary>
    <CommandMethod("arduv7NPVGE", CommandFlags.Session + CommandFlags.DocExclusiveLock)> Public Sub arduv7NPVGE()

        Dim result As startUpResult
        If startUpChecks(False, False, False, True, result, "|CRP") = False Then Return

        If ardLibraries.checkCommand("arduv7NPVGE") = True Then Return


        Try
            setPipeReference()
            roads.arduv7NPVGE()

        Catch System_exception As System.ArgumentOutOfRangeException

            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(System_exception)

        Catch ex As System.Exception
            debugPrintException(ex)

        End Try
    End Sub


End Class
