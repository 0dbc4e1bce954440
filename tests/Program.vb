' Tests of the add-in, run as the host example runs it: the Inventor stand-in opens a document
' file, the add-in is created by its ProgId and activated, and its ribbon buttons and screens are
' clicked. Message boxes and dialogs are answered by a timer, as a user would answer them.
Imports System.IO
Imports System.Threading
Imports TorviVel.TorviVel

Module Program
    ''' <summary>
    ''' Counted by Run; Main exits with 1 when any test failed.
    ''' </summary>
    Private _passed As Integer
    Private _failed As Integer
    ' Captions of the message boxes shown, in order, and what to do when a form of a type appears.
    Private ReadOnly _messages As New List(Of String)
    Private ReadOnly _onForm As New Dictionary(Of String, Action(Of Form))
    ''' <summary>
    ''' Forms that AnswerForms has already dealt with, so each message box or form is answered once
    ''' even though the timer ticks every 100 ms.
    ''' </summary>
    Private ReadOnly _handled As New HashSet(Of Form)
    Private _app As Inventor.Application
    ''' <summary>
    ''' Held as Object so tests can make late-bound calls on it and find its type's assembly.
    ''' </summary>
    Private _addIn As Object
    Private _docPath As String
    ' The add-in opens the database beside its own assembly, whatever the working folder is.
    Private ReadOnly _dbPath As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "BRILELOR.db")

    ''' <summary>
    ''' A sample BOM. Item 2 is a length with a unit, 3.1 carries the only TAG, 3.1.1 is a
    ''' grandchild, and 3.2 is a virtual row of quantity 2. It holds no document properties, so
    ''' appending it to a document file keeps the job stored there.
    ''' </summary>
    Private Const BomRows As String = "Row|1|3|Part
RowProperty|Design Tracking Properties|Part Number|P-100
RowProperty|Design Tracking Properties|Description|Flange bolt
Row|2|2550 mm|Part
RowProperty|Design Tracking Properties|Part Number|PIPE-50
Row|3|1|Part
RowProperty|Design Tracking Properties|Part Number|VALVE-1
Row|3.1|1|Part
RowProperty|Design Tracking Properties|Part Number|ACTUATOR
RowProperty|User Defined Properties|TAG|T-31
Row|3.1.1|1|Part
RowProperty|Design Tracking Properties|Part Number|MOTOR
Row|3.2|2|Virtual
RowProperty|Design Tracking Properties|Part Number|GASKET
"

    <STAThread>
    Function Main() As Integer
        Dim schema = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "BRILELOR.sql")
        ' Each run gets a fresh folder as the current directory, and OpenDocument writes its
        ' document files there.
        Dim work = Path.Combine(Path.GetTempPath(), "torvivel-tests-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(work)
        Directory.SetCurrentDirectory(work)
        ' The database beside the binary is rebuilt from the schema on every run. File.Delete does
        ' not fail when the file is missing.
        File.Delete(_dbPath)
        Scalar(File.ReadAllText(schema))
        ' Later tests rely on these two jobs. "brown" must find only 5002, and job Id 2 is the one
        ' stored on the document.
        Scalar("INSERT INTO Jobs (Id, JobNoNumeric, JobName, CustomerName) VALUES (1, 5001, 'Pump house', 'Acme'), (2, 5002, 'Boiler room', 'Brown Ltd')")
        ' A Windows Forms timer ticks only while messages are pumped: inside WaitFor's DoEvents,
        ' or inside a modal loop such as ShowDialog.
        Dim timer As New System.Windows.Forms.Timer With {.Interval = 100}
        AddHandler timer.Tick, AddressOf AnswerForms
        timer.Start()

        ' Order matters because the tests share state. The job picked by Select Job, the drawing
        ' D-100 and the current document file all carry over, and the later
        ' SearchDrawings(5002).Single() calls need exactly one drawing for that job.
        Run("DataRepository adds, edits and reads drawings and parts", AddressOf DataRepositoryWritesAndReads)
        Run("Activate builds one BRILELOR tab, also after a ribbon reset", AddressOf ActivateBuildsRibbon)
        Run("Select Job opens the summary; a picked job is shown and stored", AddressOf SelectJobStoresJob)
        Run("Select Drawing shows the stored job; a drawing is added, renamed and picked", AddressOf SelectDrawingAddsEditsPicks)
        Run("Export BOM writes the parts, then marks them *EDIT*", AddressOf ExportBomWritesParts)
        Run("The summary reads a document with an empty job number; loads and saves report success", AddressOf EmptyJobNoStillLoads)
        Run("Export BOM refuses zero quantities, other units and a document with no job", AddressOf ExportBomRefuses)
        Run("Deactivate releases the application", AddressOf DeactivateReleases)

        Console.WriteLine($"{_passed} passed, {_failed} failed")
        Return If(_failed = 0, 0, 1)
    End Function

    Private Sub DataRepositoryWritesAndReads()
        Dim repo As IDataRepository = New DataRepository
        ' Drawing Id 0 inserts, and Single then checks that job 5001 has exactly one drawing.
        repo.AddEditDrawing(1, "5001", 0, "A-1", "Frame", 0, "/docs/frame.iam")
        Dim added = repo.SearchDrawings(5001).Single()
        repo.AddEditDrawing(1, "5001", added.Id, "A-2", "Frame B", 1, "/docs/frame.iam")
        Dim drawing = repo.GetDrawing(added.Id)
        Check("drawing edited", drawing.DrawingNo = "A-2" AndAlso drawing.DrawingName = "Frame B" AndAlso drawing.Revision = 1)
        repo.AddEditDrawingPart(1, "5001", added.Id, "A-2", "Frame B", 0, "h1", "*ADD*", "", 1, "", "", "", "Bolt", 4D, "", "", "", "", "", 0D, "P-1")
        repo.AddEditDrawingPart(1, "5001", added.Id, "A-2", "Frame B", 0, "h2", "*ADD*", "", 2, "", "", "", "Nut", 4D, "", "", "", "", "", 0D, "P-2")
        ' The second save of handle "h1" must update the part, not add a third.
        repo.AddEditDrawingPart(1, "5001", added.Id, "A-2", "Frame B", 0, "h1", "*EDIT*", "", 1, "", "", "", "Bolt", 6D, "", "", "", "", "", 0D, "P-1")
        Dim parts = repo.SearchParts(5001, added.Id)
        ' SearchParts orders by Id, so h1, saved first, is row 0.
        Check("two parts, one updated by handle", parts.Count = 2 AndAlso parts(0).Handle = "h1" AndAlso parts(0).ItemQty = 6D AndAlso parts(0).Status = "*EDIT*" AndAlso parts(1).PartsDescription = "Nut")
        Check("no match gives an empty list", repo.SearchJobs("999", "", "").Count = 0 AndAlso repo.SearchParts(5001, 999).Count = 0)
        Check("missing drawing is Nothing", repo.GetDrawing(999) Is Nothing)
    End Sub

    Private Sub ActivateBuildsRibbon()
        OpenDocument("")
        Dim tabs = TabCount()
        Dim buttons = ButtonNames()
        ' The reset clears every tab. The checks below need the add-in to rebuild exactly one tab
        ' with the same two buttons, reusing its button definitions, since defining an internal
        ' name twice throws.
        _app.UserInterfaceEvents.ResetRibbonInterface()
        Check("one tab", tabs = 1 AndAlso TabCount() = 1)
        Check("two buttons", buttons = "Select Job,Select Drawing" AndAlso ButtonNames() = buttons)
    End Sub

    Private Sub SelectJobStoresJob()
        Dim summary = ClickRibbon("Select Job")
        Check("summary shows no job", Ctl(summary, "lblJob").Text = "Job: [No Job Selected]")
        Ctl(summary, "cmdSelectJob").PerformClick()
        Dim jobs = WaitForm("ViewJobs")
        Dim grid = CType(Ctl(jobs, "grdData"), DataGridView)
        Ctl(jobs, "txtCustomerName").Text = "brown"
        Ctl(jobs, "cmdSearch").PerformClick()
        WaitFor(Function() grid.Rows.Count = 1)
        Check("customer search", grid.Rows(0).Cells(0).Value.ToString() = "5002" AndAlso Ctl(jobs, "lblCount").Text = "Count: 1")
        Ctl(jobs, "txtCustomerName").Text = ""
        Ctl(jobs, "cmdSearch").PerformClick()
        WaitFor(Function() grid.Rows.Count = 2)
        ' Jobs are ordered by JobNoNumeric, so row 1 is job 5002.
        grid.CurrentCell = grid.Rows(1).Cells(0)
        grid.Rows(1).Selected = True
        Ctl(jobs, "cmdSelect").PerformClick()
        WaitFor(Function() Ctl(summary, "lblJob").Text = "Job: 5002 - Boiler room")
        Dim doc = File.ReadAllText(_docPath)
        ' These lines can only be in the file if the add-in saved the document, which rewrites its
        ' properties in the Property|set|name|value form.
        Check("job stored on the document", doc.Contains("|DbJobId|2") AndAlso doc.Contains("|DbJobNo|5002") AndAlso doc.Contains("|DbJobName|Boiler room"))
        summary.Close()

        ' Shown as a modal dialog, the job list stays open while its search runs and returns the pick.
        Dim modal = CType(Activator.CreateInstance(AddInType("ViewJobs")), Form)
        Dim pick As New System.Windows.Forms.Timer With {.Interval = 100}
        AddHandler pick.Tick, Sub()
                                  ' Waits for both jobs from the blank search before choosing
                                  ' Select.
                                  If CType(Ctl(modal, "grdData"), DataGridView).Rows.Count = 2 Then pick.Stop() : Ctl(modal, "cmdSelect").PerformClick()
                              End Sub
        ' This runs from the timer inside ShowDialog's modal loop once the dialog is visible.
        _onForm("ViewJobs") = Sub(f)
                                  Ctl(f, "cmdSearch").PerformClick()
                                  pick.Start()
                              End Sub
        Check("a modal job list stays open after Search", modal.ShowDialog() = DialogResult.Yes)
        ' Removed so that later job lists are not searched automatically.
        _onForm.Remove("ViewJobs")
        pick.Dispose()
    End Sub

    Private Sub SelectDrawingAddsEditsPicks()
        Dim summary = ClickRibbon("Select Drawing")
        WaitFor(Function() Ctl(summary, "lblJob").Text = "Job: 5002 - Boiler room")
        Ctl(summary, "cmdSelectDrawing").PerformClick()
        Dim drawings = WaitForm("ViewDrawings")
        Dim grid = CType(Ctl(drawings, "grdData"), DataGridView)
        ' Set before the click, since the click may not return until the edit form is closed.
        _onForm("EditDrawing") = Sub(f) SaveDrawing(f, "D-100", "Pump skid")
        Ctl(drawings, "cmdAddDrawing").PerformClick()
        WaitFor(Function() grid.Rows.Count = 1)
        Check("new drawing listed", grid.Rows(0).Cells(1).Value = "D-100")
        grid.CurrentCell = grid.Rows(0).Cells(0)
        _onForm("EditDrawing") = Sub(f) SaveDrawing(f, "D-100", "Pump skid B")
        Ctl(drawings, "cmdEditDrawing").PerformClick()
        WaitFor(Function() grid.Rows.Count = 1 AndAlso grid.Rows(0).Cells(2).Value = "Pump skid B")
        Ctl(drawings, "cmdSelectDrawing").PerformClick()
        WaitFor(Function() Ctl(summary, "lblDrawing").Text = "Drawing: D-100 - Pump skid B")
        Dim doc = File.ReadAllText(_docPath)
        Check("drawing stored on the document", doc.Contains("|DbDrawingNo|D-100") AndAlso doc.Contains("|DbDrawingName|Pump skid B") AndAlso Not doc.Contains("|DbDrawingId|0"))

        ' With the database away the search fails and says so; once it is back, Search lists again.
        Dim count = _messages.Count
        ' With the file moved away the add-in's search fails. That failed attempt can leave a new,
        ' empty BRILELOR.db at the path, which is why the file is deleted before the real one is
        ' moved back.
        File.Move(_dbPath, _dbPath & ".away")
        Ctl(summary, "cmdSelectDrawing").PerformClick()
        drawings = WaitForm("ViewDrawings")
        File.Delete(_dbPath)
        File.Move(_dbPath & ".away", _dbPath)
        Check("a failed search is reported", drawings IsNot Nothing AndAlso _messages.Skip(count).Contains("BRILELOR"))
        grid = CType(Ctl(drawings, "grdData"), DataGridView)
        Ctl(drawings, "cmdSearch").PerformClick()
        WaitFor(Function() grid.Rows.Count = 1)
        Check("a later search lists the drawing", grid.Rows.Count = 1)
        drawings.Close()
        summary.Close()
    End Sub

    Private Sub ExportBomWritesParts()
        ' The current file already holds job 5002 and drawing D-100, so the appended rows are
        ' exported against them.
        OpenDocument(File.ReadAllText(_docPath) & BomRows)
        Dim summary = ClickRibbon("Select Job")
        Dim drawingId = New DataRepository().SearchDrawings(5002).Single().Id
        ExportBom(summary)
        Dim parts = New DataRepository().SearchParts(5002, drawingId)
        Check("export complete", _messages.Last() = "Bom Export Complete" AndAlso Ctl(summary, "lblCount").Text = "Count: 9")
        Dim lengths = parts.Where(Function(p) p.Handle.Contains("~2~")).ToList()
        ' Nine parts in all, one of them for item 1 ending "~1~3", and the 2550 mm length saved as
        ' 2.6, in metres to one decimal.
        Check("one part per item, 2550 mm as 2.6 m", parts.Count = 9 AndAlso parts.All(Function(p) p.Status = "*ADD*") AndAlso
              parts.Where(Function(p) p.Handle.EndsWith("~1~3")).Count() = 1 AndAlso lengths.Count = 1 AndAlso lengths(0).ItemQty = 2.6D AndAlso lengths(0).Handle.EndsWith("~2~2.6"))
        Dim parents = String.Join(",", From p In parts Where p.Handle.Contains("~3.") Select p.Handle.Split("~"c)(1) & "=" & p.PartsTitle)
        ' In insert order, each child row carries its parent's part number: 3.1.1 gets ACTUATOR
        ' from 3.1, and both parts of 3.2 get VALVE-1 from 3.
        Check("child rows carry their parent's part number", parents = "3.1.1=ACTUATOR,3.1=VALVE-1,3.2=VALVE-1,3.2=VALVE-1")
        Check("a virtual row takes no tag from the row before", CLng(Scalar("SELECT COUNT(*) FROM Parts WHERE TagNo = 'T-31'")) = 1)
        ' Exporting again reuses the same handles, so all nine parts are updated and none are
        ' added.
        ExportBom(summary)
        parts = New DataRepository().SearchParts(5002, drawingId)
        Check("second export edits", parts.Count = 9 AndAlso parts.All(Function(p) p.Status = "*EDIT*"))
        summary.Close()
        OpenDocument("")
        ' Built directly rather than from the ribbon, to read a document that has no job stored.
        Dim other = CType(Activator.CreateInstance(AddInType("ViewDrawingSummary")), Form)
        WaitFor(Function() CType(Ctl(other, "grdData"), DataGridView).DataSource IsNot Nothing)
        Check("the summary of a document with no job lists no parts", Ctl(other, "lblCount").Text = "Count: 0")
        other.Dispose()
    End Sub

    Private Sub EmptyJobNoStillLoads()
        Dim drawing = New DataRepository().SearchDrawings(5002).Single()
        OpenDocument($"Property|User Defined Properties|DbJobId|2
Property|User Defined Properties|DbJobNo|
Property|User Defined Properties|DbDrawingId|{drawing.Id}
Property|User Defined Properties|DbDrawingNo|D-100
Property|User Defined Properties|DbDrawingName|Pump skid B
")
        Dim count = _messages.Count
        Dim summary = ClickRibbon("Select Drawing")
        Check("the drawing is read", Not _messages.Skip(count).Contains("Error retrieving Inventor Property Set") AndAlso Ctl(summary, "lblDrawing").Text = "Drawing: D-100 - Pump skid B")
        ' The members called here are resolved only at run time through Object.
        Dim repo = Activator.CreateInstance(AddInType("BrilelorDrawingRepository"))
        Check("load and save report success", repo.LoadData() AndAlso repo.SaveData())
        summary.Close()
    End Sub

    Private Sub ExportBomRefuses()
        ' Drawing Id 77 is not in the database, so any part exported against it would show up in
        ' the final check.
        Dim stored = "Property|User Defined Properties|DbJobId|1
Property|User Defined Properties|DbJobNo|5001
Property|User Defined Properties|DbDrawingId|77
"
        For Each rows In {"Row|1|0|Part", "Row|1|3 ft|Part"}
            OpenDocument(stored & rows)
            ExportBom(ClickRibbon("Select Job"))
            Check(rows & " refused", _messages.Last() = "Error Processing the Bom")
        Next
        OpenDocument(BomRows)
        Dim count = _messages.Count
        ExportBom(ClickRibbon("Select Job"))
        ' Exactly one new message means the export was refused before asking the Yes/No question.
        ' The part search also covers the two refused documents above, which stored drawing 77.
        Check("nothing exported", _messages.Count = count + 1 AndAlso New DataRepository().SearchParts(5001, 77).Count = 0)
    End Sub

    Private Sub DeactivateReleases()
        CType(_addIn, Inventor.ApplicationAddInServer).Deactivate()
        ' GetField finds only a public field, and GetValue(Nothing) reads a shared one, so the
        ' check needs g_inventorApplication to be a public shared field.
        Check("application cleared", _addIn.GetType().GetField("g_inventorApplication").GetValue(Nothing) Is Nothing)
    End Sub

    ' Writes a document file, opens it in a new stand-in Application and activates the add-in in it.
    Private Sub OpenDocument(text As String)
        ' Deactivates the previous add-in so only one is active.
        If _addIn IsNot Nothing Then CType(_addIn, Inventor.ApplicationAddInServer).Deactivate()
        ' A relative name, so the file lands in the work folder set in Main.
        _docPath = Path.GetFullPath($"doc{Guid.NewGuid():N}.txt")
        File.WriteAllText(_docPath, text)
        _app = New Inventor.Application(_docPath)
        _addIn = CreateObject("TorviVel.StandardAddInServer")
        CType(_addIn, Inventor.ApplicationAddInServer).Activate(New Inventor.ApplicationAddInSite(_app), True)
    End Sub

    ' A class of the add-in itself; 002 holds classes of the same names.
    Private Function AddInType(name As String) As Type
        ' throwOnError True makes a missing class fail the test by name instead of returning
        ' Nothing.
        Return _addIn.GetType().Assembly.GetType("TorviVel." & name, True)
    End Function

    Private Function Scalar(sql As String) As Object
        Using connection As New Microsoft.Data.Sqlite.SqliteConnection("Data Source=" & _dbPath)
            connection.Open()
            ' Returns the first column of the first row. For the schema script and the seed INSERT
            ' the result is not used.
            Return New Microsoft.Data.Sqlite.SqliteCommand(sql, connection).ExecuteScalar()
        End Using
    End Function

    Private Function Buttons() As IEnumerable(Of Inventor.ButtonDefinition)
        ' Ribbons are numbered from 1, as in Inventor.
        Return From t As Inventor.RibbonTab In _app.UserInterfaceManager.Ribbons(1).RibbonTabs
               From p As Inventor.RibbonPanel In t.RibbonPanels
               From c As Inventor.CommandControl In p.CommandControls
               Select CType(c.ControlDefinition, Inventor.ButtonDefinition)
    End Function

    Private Function TabCount() As Integer
        Return _app.UserInterfaceManager.Ribbons(1).RibbonTabs.Cast(Of Inventor.RibbonTab).Count(Function(t) t.InternalName = "BRILELOR")
    End Function

    Private Function ButtonNames() As String
        Return String.Join(",", Buttons().Select(Function(b) b.DisplayName))
    End Function

    Private Function ClickRibbon(name As String) As Form
        Buttons().Single(Function(b) b.DisplayName = name).Execute()
        Dim summary = WaitForm("ViewDrawingSummary")
        ' IsBusy is read late-bound; the summary is returned once it has finished loading.
        WaitFor(Function() Not CBool(CType(summary, Object).IsBusy))
        Return summary
    End Function

    Private Sub ExportBom(summary As Form)
        Dim count = _messages.Count
        Ctl(summary, "cmdExportBom").PerformClick()
        ' The timer answers the Yes/No question with Yes. This waits up to 5 seconds for the next
        ' message, either completion or an error.
        WaitFor(Function() _messages.Count > count AndAlso _messages.Last() <> "Export Parts List (Yes/No)?", 5000)
    End Sub

    Private Sub SaveDrawing(f As Form, no As String, name As String)
        Ctl(f, "txtDrawingNo").Text = no
        Ctl(f, "txtDrawingName").Text = name
        Ctl(f, "cmdSave").PerformClick()
    End Sub

    ' Answers each new message box with its first button (Yes or OK) and runs the action waiting
    ' for each new form; both may be inside a modal loop.
    Private Sub AnswerForms(sender As Object, e As EventArgs)
        ' ToList copies the open forms first, because clicking a button or running an action can
        ' open or close forms while the loop runs. Forms not yet visible are left for a later
        ' tick.
        For Each f In Application.OpenForms.Cast(Of Form)().Where(Function(x) x.Visible AndAlso Not _handled.Contains(x)).ToList()
            Dim kind = f.GetType().Name
            If kind = "MessageBoxForm" Then
                _handled.Add(f)
                _messages.Add(f.Text)
                ' The leftmost button is Yes in a Yes/No box and OK in a box with one button.
                AllControls(f).OfType(Of Button)().OrderBy(Function(b) b.Left).First().PerformClick()
            ElseIf _onForm.ContainsKey(kind) Then
                _handled.Add(f)
                _onForm(kind)(f)
            End If
        Next
    End Sub

    Private Function AllControls(c As Control) As IEnumerable(Of Control)
        ' Depth first, each control followed by everything inside it.
        Return c.Controls.Cast(Of Control)().SelectMany(Function(x) {x}.Concat(AllControls(x)))
    End Function

    Private Function Ctl(f As Form, name As String) As Object
        ' Find searches nested containers. A missing name throws at (0), which fails the running
        ' test. Returning Object lets callers use Text and PerformClick late-bound.
        Return f.Controls.Find(name, True)(0)
    End Function

    Private Function WaitForm(kind As String) As Form
        Dim found As Form = Nothing
        WaitFor(Function()
                    ' The last matching form in OpenForms is the most recently opened one, in case
                    ' an earlier instance of the same type is still open.
                    found = Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(f) f.GetType().Name = kind AndAlso f.Visible)
                    Return found IsNot Nothing
                End Function)
        Return found
    End Function

    ''' <summary>
    ''' On timeout this returns without failing; the Check that follows decides the result. The
    ''' default wait is 10 seconds.
    ''' </summary>
    Private Sub WaitFor(condition As Func(Of Boolean), Optional ms As Integer = 10000)
        Dim until = DateTime.Now.AddMilliseconds(ms)
        Do Until condition() OrElse DateTime.Now > until
            ' Pumping messages lets the test timer and the add-in's work on the UI thread run
            ' while waiting.
            Application.DoEvents()
            Thread.Sleep(10)
        Loop
    End Sub

    Private Sub Check(name As String, ok As Boolean)
        ' The first failed check ends its test; Run records it and moves on.
        If Not ok Then Throw New Exception("failed: " & name)
    End Sub

    Private Sub Run(name As String, test As Action)
        ' Any exception, including one thrown by the add-in, counts as a failure, and the next
        ' test still runs.
        Try
            test()
            _passed += 1
            Console.WriteLine("PASS " & name)
        Catch ex As Exception
            _failed += 1
            Console.WriteLine("FAIL " & name & ": " & ex.Message)
        End Try
    End Sub
End Module
