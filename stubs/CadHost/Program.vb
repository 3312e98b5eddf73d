' Stand-in for the CAD program: CadHost.exe <plug-in.dll> <drawing.dwg> [...]
' Opens the drawings (the last is active), loads the plug-in and initialises it, then runs each input
' line as a command. Built-in commands: OPEN <path>, QSAVE, SAVE, SAVEAS <path>, CLOSE, QUIT, and the drawing
' edits ERASE <handle>..., MOVE <handle>... <dx,dy>, PLINE <x,y> <x,y>..., SETVAR <name> <value>.
Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports Bricscad.ApplicationServices
Imports CadApp = Bricscad.ApplicationServices.Application
Imports Teigha.Runtime
Imports Teigha.DatabaseServices
Imports Teigha.Geometry

Namespace CadHost
    Public Module Program
        Private ReadOnly commands As New Dictionary(Of String, MethodInfo)(StringComparer.OrdinalIgnoreCase)
        Private ReadOnly instances As New Dictionary(Of Document, Dictionary(Of Type, Object))
        Private ReadOnly apps As New List(Of IExtensionApplication)

        Public Function Main(args As String()) As Integer
            If args.Length < 2 Then
                Console.Error.WriteLine("usage: CadHost.exe <plug-in.dll> <drawing.dwg> [...]")
                Return 2
            End If
            Microsoft.Win32.Registry.CurrentUser.CreateSubKey(Teigha.DatabaseServices.HostApplicationServices.Current.RegistryProductRootKey & "\Applications").Close()
            DialogScript.Start()
            For Each dwg In args.Skip(1)
                CadApp.DocumentManager.Open(dwg, False)
            Next
            Dim plugin = Assembly.LoadFrom(args(0))
            For Each t In plugin.GetTypes()
                For Each m In t.GetMethods(BindingFlags.Public Or BindingFlags.Instance Or BindingFlags.Static)
                    For Each a As CommandMethodAttribute In m.GetCustomAttributes(GetType(CommandMethodAttribute), False)
                        commands(a.GlobalName) = m
                    Next
                Next
            Next
            For Each t In plugin.GetTypes().Where(Function(x) GetType(IExtensionApplication).IsAssignableFrom(x) AndAlso Not x.IsAbstract)
                Dim app = CType(Activator.CreateInstance(t), IExtensionApplication)
                apps.Add(app)
                app.Initialize()
            Next
            If CadApp.DocumentManager.MdiActiveDocument IsNot Nothing Then CadApp.DocumentManager.Activate(CadApp.DocumentManager.MdiActiveDocument)
            Do
                Dim doc = CadApp.DocumentManager.MdiActiveDocument
                Dim line = If(doc IsNot Nothing AndAlso doc.Pending.Count > 0, doc.Pending.Dequeue(), HostIO.ReadLine())
                If line Is Nothing Then Exit Do
                line = line.Trim()
                If line = "" OrElse line.StartsWith("@") Then Continue Do
                HostIO.WriteLine("Command: " & line)
                Try
                    If Not RunLine(line) Then Exit Do
                Catch ex As System.Exception
                    HostIO.WriteLine("** Exception in " & line & ": " & ex.ToString())
                End Try
            Loop
            For Each app In apps
                app.Terminate()
            Next
            HostIO.WriteLine("Plug-in unloaded.")
            Return 0
        End Function

        ''' <summary>Runs one command line; False after QUIT.</summary>
        Private Function RunLine(line As String) As Boolean
            Dim name = line.Split(" "c)(0).ToUpperInvariant()
            Dim argument = line.Substring(name.Length).Trim()
            Dim doc = CadApp.DocumentManager.MdiActiveDocument
            If name = "OPEN" Then
                ' The path comes on the command line here. The CAD program's OPEN asks for the
                ' file by dialog or prompt.
                CadApp.DocumentManager.Open(argument, False)
                Return True
            End If
            If doc Is Nothing Then
                HostIO.WriteLine("No drawing is open.")
                Return name <> "QUIT"
            End If
            Dim words = argument.Split({" "c}, StringSplitOptions.RemoveEmptyEntries)
            doc.OnCommandWillStart(name)
            Select Case name
                Case "QSAVE", "SAVE"
                    doc.Save()
                    HostIO.WriteLine("Saved " & doc.Name)
                Case "SAVEAS"
                    doc.SaveAs(argument)
                    HostIO.WriteLine("Saved " & doc.Name)
                Case "ERASE"
                    ' Entities are named by handle here instead of being selected on screen as in
                    ' the CAD program.
                    For Each e In Picked(doc, words)
                        e.Erase()
                    Next
                Case "MOVE"
                    ' Handles and a single dx,dy displacement replace the CAD program's object
                    ' selection and its base and second points. The move is in X and Y only.
                    Dim d = Numbers(words.Last(), ","c)
                    Using tr = doc.TransactionManager.StartTransaction()
                        For Each e In Picked(doc, words.Take(words.Length - 1))
                            CType(tr.GetObject(e.ObjectId, OpenMode.ForWrite), Entity).TransformBy(New Matrix3d({{1, 0, 0, d(0)}, {0, 1, 0, d(1)}, {0, 0, 1, 0}}))
                        Next
                        tr.Commit()
                    End Using
                ' All points come on the command line here. The CAD program's PLINE prompts for
                ' each point and also offers arc segments and widths.
                Case "PLINE"
                    ' Appended to model space first, then each vertex set in a modification of its own.
                    Dim pline As New Polyline
                    Using tr = doc.TransactionManager.StartTransaction()
                        Dim blocks = CType(tr.GetObject(doc.Database.BlockTableId, OpenMode.ForRead), BlockTable)
                        CType(tr.GetObject(blocks(BlockTableRecord.ModelSpace), OpenMode.ForWrite), BlockTableRecord).AppendEntity(pline)
                        tr.AddNewlyCreatedDBObject(pline, True)
                        tr.Commit()
                    End Using
                    For Each xy In words.Select(Function(w) Numbers(w, ","c))
                        Using tr = doc.TransactionManager.StartTransaction()
                            CType(tr.GetObject(pline.ObjectId, OpenMode.ForWrite), Polyline).AddVertexAt(pline.Points.Count, New Point2d(xy(0), xy(1)), 0, 0, 0)
                            tr.Commit()
                        End Using
                    Next
                    HostIO.WriteLine("Polyline " & pline.Handle.ToString())
                Case "SETVAR"
                    If words(0).ToUpperInvariant() = "CANNOSCALE" Then
                        ' A ratio such as 1:50 becomes a new scale object here. In the CAD
                        ' program, CANNOSCALE names a scale from the drawing's scale list.
                        Dim ratio = Numbers(words(1), ":"c)
                        doc.Database.Cannoscale = New AnnotationScale With {.Scale = ratio(0) / ratio(1)}
                    Else
                        CadApp.SetSystemVariable(words(0), words(1))
                    End If
                Case "CLOSE"
                    ' Changes are discarded without asking. The CAD program's CLOSE asks whether
                    ' to save a modified drawing.
                    doc.CloseAndDiscard()
                    Return True
                Case "QUIT"
                    ' Every drawing is closed unsaved. The CAD program's QUIT offers to save
                    ' modified drawings first.
                    For Each d In CadApp.DocumentManager.ToList()
                        d.CloseAndDiscard()
                    Next
                    Return False
                Case Else
                    Dim method As MethodInfo = Nothing
                    If Not commands.TryGetValue(name, method) Then
                        HostIO.WriteLine("Unknown command """ & name & """.")
                    Else
                        Try
                            method.Invoke(If(method.IsStatic, Nothing, InstanceFor(doc, method.DeclaringType)), New Object() {})
                        Catch ex As TargetInvocationException
                            HostIO.WriteLine("** Exception in " & name & ": " & ex.InnerException.ToString())
                        End Try
                    End If
            End Select
            doc.OnCommandEnded(name)
            Return True
        End Function

        ''' <summary>The numbers of a typed "x,y" or "1:n".</summary>
        Private Function Numbers(text As String, separator As Char) As Double()
            Return text.Split(separator).Select(Function(v) Double.Parse(v, Globalization.CultureInfo.InvariantCulture)).ToArray()
        End Function

        ''' <summary>The entities of the drawing that the handles (hexadecimal) name; a handle that names none is reported.</summary>
        Private Function Picked(doc As Document, hexHandles As IEnumerable(Of String)) As List(Of Entity)
            Dim found As New List(Of Entity)
            For Each h In hexHandles
                Dim e = doc.Database.FindEntity(Convert.ToInt64(h, 16))
                If e Is Nothing Then HostIO.WriteLine("No entity with handle " & h & ".") Else found.Add(e)
            Next
            Return found
        End Function

        ''' <summary>One instance of a command class per drawing, made on its first command.</summary>
        Private Function InstanceFor(doc As Document, t As Type) As Object
            If Not instances.ContainsKey(doc) Then instances(doc) = New Dictionary(Of Type, Object)
            If Not instances(doc).ContainsKey(t) Then instances(doc)(t) = Activator.CreateInstance(t)
            Return instances(doc)(t)
        End Function
    End Module

    ''' <summary>Answers the dialogs that the plug-in shows, from input lines: "@name" clicks the button,
    ''' menu item or link, ticks the box or picks the option whose name or caption is name;
    ''' "@name=text" sets a control's text (named by a label, the field beside it). With no such line
    ''' left, a message box gets its Cancel button (else its first) and a form is cancelled. One line
    ''' is acted on at a time, on the topmost dialog, so that a dialog opened by a click is answered in turn.</summary>
    Public Class DialogScript
        Private Shared ReadOnly shown As New List(Of Form)
        Private Shared WithEvents timer As Timer
        Private Shared posted As Boolean

        Public Shared Sub Start()
            Try
                timer = New Timer With {.Interval = 50}
                timer.Start()
            Catch ex As System.Exception
                Console.Error.WriteLine("No display: dialogs cannot be shown (" & ex.Message & ")")
            End Try
        End Sub

        Private Shared Sub timer_Tick(sender As Object, e As EventArgs) Handles timer.Tick
            If posted Then Exit Sub
            For Each f In System.Windows.Forms.Application.OpenForms.Cast(Of Form)().Where(Function(x) x.Modal AndAlso x.Visible AndAlso Not shown.Contains(x)).ToList()
                shown.Add(f)
                AddHandler f.VisibleChanged, Sub() If Not f.Visible Then shown.Remove(f)
                Dim message = f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                If message IsNot Nothing Then HostIO.WriteLine("[message " & f.Text & ": " & CStr(message.GetValue(f)) & "]")
            Next
            Dim form = shown.LastOrDefault(Function(f) f.Visible AndAlso Not f.IsDisposed)
            If form Is Nothing Then Exit Sub
            Dim text = form.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
            Dim line = HostIO.PeekLine()
            Dim answer As Action
            If line IsNot Nothing AndAlso line.StartsWith("@") Then
                HostIO.ReadLine()
                answer = Sub() Act(form, line.Substring(1))
            Else
                Dim buttons = AllControls(form).OfType(Of Button)().OrderBy(Function(b) b.TabIndex).ToList()
                Dim first = If(buttons.FirstOrDefault(Function(b) b.DialogResult = DialogResult.Cancel), buttons.FirstOrDefault())
                If text IsNot Nothing AndAlso first IsNot Nothing Then
                    answer = Sub()
                                 HostIO.WriteLine("[answer " & first.Text & "]")
                                 first.PerformClick()
                             End Sub
                Else
                    answer = Sub()
                                 HostIO.WriteLine("[cancel " & form.Name & "]")
                                 form.DialogResult = DialogResult.Cancel
                             End Sub
                End If
            End If
            posted = True
            form.BeginInvoke(New Action(Sub()
                                            posted = False
                                            answer()
                                        End Sub))
        End Sub

        Private Shared Function AllControls(parent As Control) As List(Of Control)
            Dim list As New List(Of Control)
            For Each c As Control In parent.Controls
                list.Add(c)
                list.AddRange(AllControls(c))
            Next
            Return list
        End Function

        Private Shared Function MenuItems(items As ToolStripItemCollection) As List(Of ToolStripItem)
            Dim list As New List(Of ToolStripItem)
            For Each i As ToolStripItem In items
                list.Add(i)
                If TypeOf i Is ToolStripMenuItem Then list.AddRange(MenuItems(CType(i, ToolStripMenuItem).DropDownItems))
            Next
            Return list
        End Function

        ''' <summary>The nearest control to the right of the label, on its line.</summary>
        Private Shared Function FieldBeside(label As Control) As Control
            Return AllControls(label.Parent).Where(Function(x) Not TypeOf x Is Label AndAlso x.Left > label.Left AndAlso Math.Abs(x.Top - label.Top) < 12).OrderBy(Function(x) x.Left).FirstOrDefault()
        End Function

        Private Shared Sub Act(form As Form, action As String)
            Dim eq = action.IndexOf("="c)
            Dim name = If(eq < 0, action, action.Substring(0, eq)).Trim()
            Dim c = AllControls(form).FirstOrDefault(Function(x) String.Equals(x.Name, name, StringComparison.OrdinalIgnoreCase) OrElse String.Equals(x.Text.Replace("&", ""), name, StringComparison.OrdinalIgnoreCase))
            Dim strips = AllControls(form).OfType(Of ToolStrip)().Concat(AllControls(form).Select(Function(x) x.ContextMenuStrip).Where(Function(m) m IsNot Nothing))
            Dim item = strips.SelectMany(Function(s) MenuItems(s.Items)).FirstOrDefault(Function(x) String.Equals(x.Name, name, StringComparison.OrdinalIgnoreCase) OrElse String.Equals(x.Text.Replace("&", ""), name, StringComparison.OrdinalIgnoreCase))
            If c Is Nothing AndAlso item IsNot Nothing Then
                item.PerformClick()
            ElseIf c Is Nothing Then
                HostIO.WriteLine("[no control " & name & " on " & form.Name & "]")
            ElseIf eq >= 0 Then
                If TypeOf c Is Label Then c = FieldBeside(c) ' "@File name:=..." types into the field the label names
                c.Text = action.Substring(eq + 1)
            ElseIf TypeOf c Is CheckBox Then
                CType(c, CheckBox).Checked = Not CType(c, CheckBox).Checked
            ElseIf TypeOf c Is RadioButton Then
                CType(c, RadioButton).Checked = True
            ElseIf TypeOf c Is Button Then
                CType(c, Button).PerformClick()
            ElseIf TypeOf c Is LinkLabel Then
                GetType(LinkLabel).GetMethod("OnLinkClicked", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(c, {New LinkLabelLinkClickedEventArgs(CType(c, LinkLabel).Links(0))})
            End If
        End Sub
    End Class
End Namespace
