''' <summary>Each test opens its own assembly in the Solid Edge stand-in and works through Form1 as
''' the program does: Load connects, the buttons are clicked.</summary>
Public Class Form1Tests
    ''' <summary>
    ''' Depth comes from two spaces of indentation per level, so the continuation lines must keep
    ''' exactly this left margin; the three screw paths differ only in the case of their folder, so
    ''' tests filtering on "schrauben" expect matching that ignores case.
    ''' </summary>
    Private Const Sample As String = "Schrauben\M8.par
Welle.par
Unter.asm
  SCHRAUBEN\M6.par
  Lager.par
  Tief.asm
    schrauben\M4.par
    Deckel.par"
    ''' <summary>
    ''' The screws in file order, joined by single spaces, the same form that Names and Selected
    ''' produce.
    ''' </summary>
    Private Const Screws As String = "Schrauben\M8.par SCHRAUBEN\M6.par schrauben\M4.par"

    ''' <summary>Starts the Solid Edge stand-in on a new copy of the sample.</summary>
    Private Shared Sub StartSolidEdge()
        ' A new temporary file per call keeps one test's visibility and selection changes out of
        ' the next; the variable must be set before the form connects, because the application
        ' object reads it when it is constructed.
        Dim path As String = IO.Path.GetTempFileName()
        IO.File.WriteAllText(path, Sample)
        Environment.SetEnvironmentVariable("SE_ACTIVE_DOCUMENT", path)
    End Sub

    Private Shared Function Open() As Form1
        StartSolidEdge()
        Dim form As New Form1()
        ' Show raises Load, so MySE is set before the caller touches it.
        form.Show()
        Return form
    End Function

    ''' <summary>The occurrences at every depth, in the file's order.</summary>
    Private Shared Function All(level As List(Of Occurrence)) As IEnumerable(Of Occurrence)
        ' Recursive pre-order walk: each occurrence comes before its sub-occurrences, and parts
        ' end the recursion because their sub-occurrence list is empty.
        Return level.SelectMany(Function(o) {o}.Concat(All(o.SubOccurrences)))
    End Function

    Private Shared Function Names(form As Form1, fits As Func(Of Occurrence, Boolean)) As String
        ' Returns "" when nothing fits, which the tests that expect everything shown or hidden
        ' compare against.
        Return String.Join(" ", All(form.MySE.ActiveDocument.Occurrences).Where(fits).Select(Function(o) o.PartFileName))
    End Function

    Private Shared Function Find(form As Form1, fileName As String) As Occurrence
        ' First throws when no occurrence has this exact, case-sensitive name.
        Return All(form.MySE.ActiveDocument.Occurrences).First(Function(o) o.PartFileName = fileName)
    End Function

    ''' <summary>The file names in the select set, in its order.</summary>
    Private Shared Function Selected(form As Form1) As String
        Dim selection = form.MySE.ActiveSelectSet
        ' The select set is indexed from 1, hence the range 1 to Count; DirectCast throws if
        ' anything but an Occurrence was selected.
        Return String.Join(" ", Enumerable.Range(1, selection.Count).Select(Function(i) DirectCast(selection(i), Occurrence).PartFileName))
    End Function

    ''' <summary>Starts the program as its Main does, on the sample, and hands its window to whenShown,
    ''' which closes it.</summary>
    Private Shared Sub RunProgram(whenShown As Action(Of Form))
        StartSolidEdge()
        Dim application = WindowsApplication1.My.MyProject.Application
        ' Idle can fire before the main form is open, so the handler waits until OpenForms has
        ' one; once whenShown closes it, Run returns.
        Dim shown As EventHandler = Sub(sender, e) If application.OpenForms.Count > 0 Then whenShown(application.OpenForms(0))
        AddHandler System.Windows.Forms.Application.Idle, shown
        application.Run(New String() {})
        ' The handler is removed so Idle in later tests does not call into a closed form.
        RemoveHandler System.Windows.Forms.Application.Idle, shown
    End Sub

    ''' <summary>Runs act, closing each message box that it shows; tells whether it showed one.</summary>
    Private Shared Function ShowsMessage(act As Action) As Boolean
        Dim shown As Boolean = False
        ' A modal box runs its own message loop, which still raises Idle, so this closes every
        ' open window that is not a Form1 while act is blocked inside it.
        Dim answer As EventHandler = Sub(sender, e)
                                         For Each box As Form In System.Windows.Forms.Application.OpenForms.Cast(Of Form).Where(Function(f) TypeOf f IsNot Form1).ToList()
                                             shown = True
                                             box.Close()
                                         Next
                                     End Sub
        AddHandler System.Windows.Forms.Application.Idle, answer
        act()
        RemoveHandler System.Windows.Forms.Application.Idle, answer
        Return shown
    End Function

    <Fact>
    Public Sub StartOpensForm1ConnectedWhereItWasLastClosed()
        ' Expected location is (Left, Top), so (50, 40) checks that both settings were applied on
        ' start.
        WindowsApplication1.My.Settings.Top = 40
        WindowsApplication1.My.Settings.Left = 50
        Dim mainForm As Form = Nothing
        Dim solidEdge As SolidEdgeFramework.Application = Nothing
        Dim position As Drawing.Point
        RunProgram(Sub(form)
                       mainForm = form
                       ' TryCast with ?. keeps the lambda from throwing when the window is not a
                       ' Form1, so IsType reports that case instead.
                       solidEdge = TryCast(form, Form1)?.MySE
                       position = form.Location
                       form.Close()
                   End Sub)
        Assert.IsType(Of Form1)(mainForm)
        Assert.NotNull(solidEdge.ActiveDocument)
        Assert.Equal(New Drawing.Point(50, 40), position)
    End Sub

    <Fact>
    Public Sub CloseRestoresSolidEdgeAndSavesTheWindowPosition()
        ' Saving Top as 1 first means the reloaded value can only be 60 if closing the form saved
        ' the new location.
        WindowsApplication1.My.Settings.Top = 1
        WindowsApplication1.My.Settings.Save()
        Dim solidEdge As SolidEdgeFramework.Application = Nothing
        RunProgram(Sub(form)
                       solidEdge = DirectCast(form, Form1).MySE
                       DirectCast(form, Form1).StartDo()
                       form.Location = New Drawing.Point(70, 60)
                       form.Close()
                   End Sub)
        Assert.True(solidEdge.ScreenUpdating)
        Assert.True(solidEdge.Interactive)
        WindowsApplication1.My.Settings.Reload()
        Assert.Equal(60, WindowsApplication1.My.Settings.Top)
        Assert.Equal(70, WindowsApplication1.My.Settings.Left)
        ' With no document left open in Solid Edge, closing still gives it back and ends.
        Dim emptied As Form1 = Open()
        ' A random name has no file behind it, so reading it throws IOException and the
        ' application has no document; ActiveDocument then throws.
        solidEdge = New SolidEdgeFramework.Application(IO.Path.GetRandomFileName())
        emptied.MySE = solidEdge
        emptied.StartDo()
        emptied.Close()
        ' Close is expected to finish even though no document is open.
        Assert.True(emptied.IsDisposed)
        Assert.True(solidEdge.ScreenUpdating)
        Assert.True(solidEdge.Interactive)
    End Sub

    <Fact>
    Public Sub FadesWhileAnotherWindowIsActive()
        ' Xvfb has no window manager to hand the focus around, so the test raises what it would.
        Dim form As Form1 = Open()
        ' OnDeactivate and OnActivated are protected members of Form, so they are reached by
        ' reflection with NonPublic and Instance.
        Dim raise = Sub(name As String) GetType(Form).GetMethod(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(form, {EventArgs.Empty})
        raise("OnDeactivate")
        ' Opacity is compared to two decimal places.
        Assert.Equal(0.7, form.Opacity, 2)
        raise("OnActivated")
        Assert.Equal(1.0, form.Opacity, 2)
        form.Close()
    End Sub

    <Fact>
    Public Sub HideAllHidesMatchingPartsAtEveryDepthAndLeavesSubassemblies()
        Dim form As Form1 = Open()
        form.tbStdPartFolderName.Text = "schrauben"
        ' Tief.asm is hidden beforehand: the expected list keeps it hidden and Unter.asm visible,
        ' so subassemblies keep their visibility while screws are hidden at every depth, including
        ' inside a hidden subassembly.
        Find(form, "Tief.asm").Visible = False
        form.bHideAll.PerformClick()
        Assert.Equal("Welle.par Unter.asm Lager.par Deckel.par", Names(form, Function(o) o.Visible))
        form.Close()
    End Sub

    <Fact>
    Public Sub ShowAllShowsMatchingPartsAndEverySubassembly()
        Dim form As Form1 = Open()
        ' The filter text is left at its default, so the expected result relies on it matching the
        ' three screw folders.
        form.bHideRealyAll.PerformClick()
        form.bShowAll.PerformClick()
        Assert.Equal("Schrauben\M8.par Unter.asm SCHRAUBEN\M6.par Tief.asm schrauben\M4.par", Names(form, Function(o) o.Visible))
        form.Close()
    End Sub

    <Fact>
    Public Sub ShowRealyAllShowsEverything()
        Dim form As Form1 = Open()
        Find(form, "Unter.asm").Visible = False
        Find(form, "Deckel.par").Visible = False
        form.bShowRealyAll.PerformClick()
        Assert.Equal("", Names(form, Function(o) Not o.Visible))
        form.Close()
    End Sub

    <Fact>
    Public Sub HideRealyAllHidesEverything()
        Dim form As Form1 = Open()
        form.bHideRealyAll.PerformClick()
        Assert.Equal("", Names(form, Function(o) o.Visible))
        form.Close()
    End Sub

    ''' <summary>
    ''' Welle.par is selected first; the first Select is expected to drop it, and the lowercase
    ''' "lager" is expected to append Lager.par after the screws.
    ''' </summary>
    <Fact>
    Public Sub SelectReplacesOrAddsToTheSelection()
        Dim form As Form1 = Open()
        form.MySE.ActiveSelectSet.Add(Find(form, "Welle.par"))
        form.bSelect.PerformClick()
        Assert.Equal(Screws, Selected(form))
        form.cbAddToSelection.Checked = True
        form.tbStdPartFolderName.Text = "lager"
        form.bSelect.PerformClick()
        Assert.Equal(Screws & " Lager.par", Selected(form))
        ' An empty filter matches every part.
        form.cbAddToSelection.Checked = False
        form.tbStdPartFolderName.Text = ""
        form.bSelect.PerformClick()
        Assert.Equal(Names(form, Function(o) Not o.Subassembly), Selected(form))
        ' With a part, not an assembly, open, the error is shown and Solid Edge is given back.
        form.MySE = New SolidEdgeFramework.Application("Welle.par")
        Assert.True(ShowsMessage(Sub() form.bSelect.PerformClick()))
        Assert.True(form.MySE.ScreenUpdating)
        Assert.True(form.MySE.Interactive)
        form.Close()
    End Sub

    ''' <summary>Selects the screws and keeps them under the name on the "Merken" tab.</summary>
    Private Shared Function OpenWithSavedScrews(name As String) As Form1
        Dim form As Form1 = Open()
        form.bSelect.PerformClick()
        form.TabControl2.SelectedTab = form.TabPage3
        form.tName.Text = name
        form.bSaveSel.PerformClick()
        Return form
    End Function

    <Fact>
    Public Sub SaveSelKeepsTheSelectionUnderItsName()
        Dim form As Form1 = OpenWithSavedScrews("Schrauben")
        ' An empty name is expected to be saved as "Auswahl"; the pattern only requires text
        ' starting with a digit after the part count.
        form.tName.Text = ""
        form.bSaveSel.PerformClick()
        Assert.Matches("^Schrauben \( 3 Teile - \d.* \)$", form.ListBox1.Items(0).ToString())
        Assert.Matches("^Auswahl \( 3 Teile - \d.* \)$", form.ListBox1.Items(1).ToString())
        form.Close()
    End Sub

    <Fact>
    Public Sub LoadSelRestoresTheChosenSelection()
        Dim form As Form1 = OpenWithSavedScrews("Schrauben")
        form.MySE.ActiveSelectSet.RemoveAll()
        form.MySE.ActiveSelectSet.Add(Find(form, "Welle.par"))
        ' With no list entry chosen, LoadSel is expected to leave the current selection alone;
        ' with cbAdd checked, the saved screws are appended after Welle.par.
        form.bLoadSel.PerformClick()
        Assert.Equal("Welle.par", Selected(form))
        form.ListBox1.SelectedIndex = 0
        form.bLoadSel.PerformClick()
        Assert.Equal(Screws, Selected(form))
        form.MySE.ActiveSelectSet.RemoveAll()
        form.MySE.ActiveSelectSet.Add(Find(form, "Welle.par"))
        form.cbAdd.Checked = True
        form.bLoadSel.PerformClick()
        Assert.Equal("Welle.par " & Screws, Selected(form))
        form.Close()
    End Sub

    <Fact>
    Public Sub SelDeleteRemovesTheChosenEntry()
        Dim form As Form1 = OpenWithSavedScrews("Erste")
        form.tName.Text = "Zweite"
        form.bSaveSel.PerformClick()
        ' Deleting index 0 removes "Erste", so "Zweite" moves to index 0.
        form.ListBox1.SelectedIndex = 0
        form.bSelDelete.PerformClick()
        Assert.Equal(1, form.ListBox1.Items.Count)
        Assert.StartsWith("Zweite", form.ListBox1.Items(0).ToString())
        form.Close()
    End Sub

    <Fact>
    Public Sub ActivationWalksEachSubassemblysOwnDocument()
        Dim form As Form1 = Open()
        ' The expected result leaves only the screws inactive, including parts inside Unter.asm
        ' and Tief.asm, and changes no visibility.
        form.SEPartVisibleOrActiv(form.MySE.ActiveDocument, False, True, True, False)
        Assert.Equal("Welle.par Lager.par Deckel.par", Names(form, Function(o) Not o.Subassembly AndAlso o.Activate))
        Assert.Equal("", Names(form, Function(o) Not o.Visible))
        form.Close()
    End Sub

    <Fact>
    Public Sub InvertSelectsWhatWasNotSelected()
        Dim form As Form1 = Open()
        form.MySE.ActiveSelectSet.Add(Find(form, "Welle.par"))
        ' Only top-level occurrences are expected in the result: Welle.par is dropped, and the
        ' nested parts are not added.
        form.bInvert.PerformClick()
        Assert.Equal("Schrauben\M8.par Unter.asm", Selected(form))
        form.Close()
    End Sub
End Class
