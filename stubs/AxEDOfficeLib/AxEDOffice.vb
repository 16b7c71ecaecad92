' Stand-in for the ActiveX office-document control and the Office applications that it embeds:
' neither can be had here (there is no COM). It holds one plain-text document in a text box,
' under a toolbar whose label names the open document, and has only the members that src/ calls.
Public Class AxEDOffice
    Inherits UserControl
    Implements System.ComponentModel.ISupportInitialize

    Private WithEvents Document As New PrintDocument
    Private ToolStrip1 As New ToolStrip
    Private lblDocument As New ToolStripLabel
    Private txtDocument As New TextBox
    Private showToolbars As Boolean = True
    Private printLine As Integer

    'Kept for the designer's sake; the stand-in has no saved state to load.
    Public Property OcxState As AxHost.State

    Public Sub New()
        Me.ToolStrip1.Items.Add(Me.lblDocument)
        Me.txtDocument.Dock = DockStyle.Fill
        Me.txtDocument.Multiline = True
        Me.txtDocument.ScrollBars = ScrollBars.Both
        Me.Controls.Add(Me.txtDocument)
        Me.Controls.Add(Me.ToolStrip1)
        CloseDoc()
    End Sub

    Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
    End Sub

    Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
    End Sub

    Private Sub ShowDocument(ByVal name As String, ByVal text As String)
        lblDocument.Text = name
        txtDocument.Text = text
        txtDocument.ReadOnly = False
    End Sub

    Public Sub CreateNew(ByVal progId As String)
        ShowDocument(progId, "")
    End Sub

    Public Sub OpenFileDialog()
        Using dlg As New System.Windows.Forms.OpenFileDialog
            If dlg.ShowDialog() = DialogResult.OK Then
                ShowDocument(IO.Path.GetFileName(dlg.FileName), IO.File.ReadAllText(dlg.FileName))
            End If
        End Using
    End Sub

    Public Sub SaveFileDialog()
        Using dlg As New System.Windows.Forms.SaveFileDialog
            If dlg.ShowDialog() = DialogResult.OK Then
                IO.File.WriteAllText(dlg.FileName, txtDocument.Text)
                lblDocument.Text = IO.Path.GetFileName(dlg.FileName)
            End If
        End Using
    End Sub

    Public Sub CloseDoc()
        lblDocument.Text = "No document"
        txtDocument.Text = ""
        txtDocument.ReadOnly = True
    End Sub

    'Mono's print and preview dialogs each leave their own print controller on the document,
    'so both start from the standard one: else Print would preview and Preview would print.
    Public Sub PrintDialog()
        Document.PrintController = New StandardPrintController
        Using dlg As New System.Windows.Forms.PrintDialog
            dlg.Document = Document
            If dlg.ShowDialog() = DialogResult.OK Then
                Document.Print()
            End If
        End Using
    End Sub

    Public Sub PrintPreview()
        Document.PrintController = New StandardPrintController
        Using dlg As New PrintPreviewDialog
            dlg.Document = Document
            dlg.ShowDialog()
        End Using
    End Sub

    Private Sub Document_BeginPrint(ByVal sender As Object, ByVal e As PrintEventArgs) Handles Document.BeginPrint
        printLine = 0
    End Sub

    'Draws the lines that fit on this page; the rest go on the next.
    Private Sub Document_PrintPage(ByVal sender As Object, ByVal e As PrintPageEventArgs) Handles Document.PrintPage
        Dim lines() As String = txtDocument.Lines
        Dim lineHeight As Single = Font.GetHeight(e.Graphics)
        Dim y As Single = e.MarginBounds.Top
        Do While printLine < lines.Length AndAlso y + lineHeight <= e.MarginBounds.Bottom
            e.Graphics.DrawString(lines(printLine), Font, Brushes.Black, e.MarginBounds.Left, y)
            printLine += 1
            y += lineHeight
        Loop
        e.HasMorePages = printLine < lines.Length
    End Sub

    Public Property Toolbars() As Boolean
        Get
            Return showToolbars
        End Get
        Set(ByVal value As Boolean)
            showToolbars = value
            ToolStrip1.Visible = value
        End Set
    End Property

    Public Sub AboutBox()
        MessageBox.Show("A stand-in for the office-document control: it holds one plain-text document.", "About")
    End Sub
End Class
