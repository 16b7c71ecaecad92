<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

' Opens Form1 as the program does, presses its buttons and answers the windows that they open.
Public Class Form1Tests
    Implements IDisposable

    ''' <summary>
    ''' xUnit builds this class anew for each test, so every test starts from its own freshly shown
    ''' Form1; the assembly attribute runs tests one at a time so their windows and modal dialogs
    ''' never overlap.
    ''' </summary>
    Private ReadOnly form As New HostOffice.Form1
    Private ReadOnly office As AxEDOfficeLib.AxEDOffice

    Public Sub New()
        form.Show()
        ' Single fails the test at once if the form holds no document control or more than one.
        office = form.Controls.OfType(Of AxEDOfficeLib.AxEDOffice)().Single()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        form.Close()
    End Sub

    ''' <summary>
    ''' Searches depth-first, checking each child and then its descendants before the next sibling,
    ''' so controls nested in panels are found; it returns the first match or Nothing.
    ''' </summary>
    Private Shared Function Find(Of T As Control)(ByVal parent As Control, ByVal fits As Func(Of T, Boolean)) As T
        For Each child As Control In parent.Controls
            If TypeOf child Is T AndAlso fits(CType(child, T)) Then Return CType(child, T)
            Dim found As T = Find(child, fits)
            If found IsNot Nothing Then Return found
        Next
        Return Nothing
    End Function

    'Presses the button; a timer answers the modal window that it opens, which is returned.
    Private Function Press(ByVal button As String, Optional ByVal answer As Action(Of Form) = Nothing) As Form
        Dim opened As Form = Nothing
        ' A Windows Forms timer ticks on the UI thread, and the modal window's own message loop
        ' keeps it ticking while PerformClick is still blocked. Every 200 ms it takes the first
        ' open modal form.
        Dim timer As New Timer With {.Interval = 200}
        AddHandler timer.Tick, Sub()
                                   opened = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.Modal)
                                   If opened IsNot Nothing Then
                                       timer.Stop()
                                       answer(opened)
                                   End If
                               End Sub
        ' With no answer the timer never starts and opened stays Nothing, so a button that opens a
        ' window must be given an answer or the press never returns.
        If answer IsNot Nothing Then timer.Start()
        ' PerformClick returns only after any modal window it opened has closed.
        Find(Of Button)(form, Function(b) b.Text = button).PerformClick()
        timer.Dispose()
        Return opened
    End Function

    Private Shared Function Click(ByVal button As String) As Action(Of Form)
        Return Sub(dialog) Find(Of Button)(dialog, Function(b) b.Text = button).PerformClick()
    End Function

    Private Shared Function Choose(ByVal entry As String, ByVal button As String) As Action(Of Form)
        Return Sub(dialog)
                   ' Selects by text in the first list box found; a string not in the list leaves
                   ' nothing selected.
                   Find(Of ListBox)(dialog, Function(l) True).SelectedItem = entry
                   Click(button)(dialog)
               End Sub
    End Function

    Private Shared Function FileName(ByVal path As String, ByVal button As String) As Action(Of Form)
        Return Sub(dialog)
                   ' The path goes into the first combo box whose text can be typed, and the
                   ' button then accepts it.
                   Find(Of ComboBox)(dialog, Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = path
                   Click(button)(dialog)
               End Sub
    End Function

    Private ReadOnly Property DocumentName() As String
        Get
            ' Item 0 of the control's toolbar is the label that names the open document.
            Return Find(Of ToolStrip)(office, Function(t) True).Items(0).Text
        End Get
    End Property

    Private ReadOnly Property Document() As TextBox
        Get
            ' The first text box under the control holds the document's text.
            Return Find(Of TextBox)(office, Function(t) True)
        End Get
    End Property

    <Fact>
    Public Sub StartShowsTheButtonsOverTheDocumentControl()
        Assert.Equal("Host Office", form.Text)
        ' Ordering by TabIndex checks the form's tab order, not the order the controls were added.
        Assert.Equal({"New...", "Open...", "Save As...", "Close", "Print", "Print Preview", "About", "Show/Hide Toolbars"},
                     form.Controls.OfType(Of Button)().OrderBy(Function(b) b.TabIndex).Select(Function(b) b.Text))
        Assert.True(office.Visible)
    End Sub

    <Fact>
    Public Sub NewMakesTheChosenDocumentAndCancelLeavesItAsItWas()
        Press("New...", Choose("Excel", "OK"))
        Assert.Equal("Excel.Application", DocumentName)
        Assert.False(Document.ReadOnly)
        ' Text typed after the first New shows whether Cancel on the second New left the document
        ' alone.
        Document.Text = "kept"
        Press("New...", Choose("Word", "Cancel"))
        Assert.Equal("Excel.Application", DocumentName)
        Assert.Equal("kept", Document.Text)
    End Sub

    <Fact>
    Public Sub OpenLoadsTheFile()
        ' GetTempFileName creates an empty file, which is then filled for the open dialog to load.
        Dim path As String = IO.Path.GetTempFileName()
        IO.File.WriteAllText(path, "opened text")
        Press("Open...", FileName(path, "Open"))
        Assert.Equal("opened text", Document.Text)
    End Sub

    <Fact>
    Public Sub SaveAsWritesTheDocument()
        ' A fresh name means no file from an earlier run can make the check pass.
        Dim path As String = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString() & ".txt")
        Press("New...", Choose("Word", "OK"))
        Document.Text = "saved text"
        Press("Save As...", FileName(path, "Save"))
        Assert.Equal("saved text", IO.File.ReadAllText(path))
    End Sub

    <Fact>
    Public Sub CloseLeavesNoDocument()
        Press("New...", Choose("Word", "OK"))
        Document.Text = "closed text"
        ' Close opens no window, so it needs no answer.
        Press("Close")
        Assert.Equal("", Document.Text)
        Assert.True(Document.ReadOnly)
    End Sub

    'A preview first: Mono's preview must not keep the print from reaching the printer.
    <Fact>
    Public Sub PrintAfterAPreviewLandsAPdf()
        Dim folder As String = IO.Path.Combine(Environment.GetEnvironmentVariable("HOME"), "PDF")
        IO.Directory.CreateDirectory(folder)
        ' The print must add exactly one file to this count.
        Dim before As Integer = IO.Directory.GetFiles(folder).Length
        Press("New...", Choose("Word", "OK"))
        Document.Text = "printed text"
        Press("Print Preview", Sub(dialog) dialog.Close())
        Press("Print", Click("OK"))
        ' Polls once a second for up to 30 seconds, because the file can appear some time after
        ' Print returns.
        For second As Integer = 1 To 30
            If IO.Directory.GetFiles(folder).Length > before Then Exit For
            Threading.Thread.Sleep(1000)
        Next
        Assert.Equal(before + 1, IO.Directory.GetFiles(folder).Length)
    End Sub

    <Fact>
    Public Sub PrintPreviewOpensThePreviewWindow()
        ' Press returns the modal window its timer found.
        Dim preview As Form = Press("Print Preview", Sub(dialog) dialog.Close())
        Assert.IsType(Of PrintPreviewDialog)(preview)
    End Sub

    <Fact>
    Public Sub ShowHideToolbarsHidesThenShowsTheToolbar()
        Dim toolbar As ToolStrip = Find(Of ToolStrip)(office, Function(t) True)
        ' Two presses show that the button flips the toolbar's visibility both ways.
        Press("Show/Hide Toolbars")
        Assert.False(toolbar.Visible)
        Press("Show/Hide Toolbars")
        Assert.True(toolbar.Visible)
    End Sub

    <Fact>
    Public Sub AboutOpensTheAboutBox()
        ' The About box is found by its caption.
        Assert.Equal("About", Press("About", Sub(dialog) dialog.Close()).Text)
    End Sub
End Class
