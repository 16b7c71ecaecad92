Public Class Form1
    ''' <summary>
    ''' Asks which kind of document to create, then has the embedded control start a new one from
    ''' the matching COM ProgID string.
    ''' </summary>
    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        If Dialog1.ShowDialog Then
            ' GetChooseType is read again for each test; values 1 through 5 pick the ProgIDs below
            ' in order, and any other value creates nothing.
            If Dialog1.GetChooseType = 1 Then
                AxEDOffice1.CreateNew("Word.Application")
            ElseIf Dialog1.GetChooseType = 2 Then
                AxEDOffice1.CreateNew("Excel.Application")
            ElseIf Dialog1.GetChooseType = 3 Then
                AxEDOffice1.CreateNew("PowerPoint.Application")
            ElseIf Dialog1.GetChooseType = 4 Then
                AxEDOffice1.CreateNew("Visio.Application")
            ElseIf Dialog1.GetChooseType = 5 Then
                AxEDOffice1.CreateNew("MSProject.Application")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Open, save-as, close, print and preview each pass straight to the control's own dialog or
    ''' command; this form keeps no document state.
    ''' </summary>
    Private Sub btnOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpen.Click
        AxEDOffice1.OpenFileDialog()
    End Sub

    Private Sub btnSaveAs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveAs.Click
        AxEDOffice1.SaveFileDialog()
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        AxEDOffice1.CloseDoc()
    End Sub

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        AxEDOffice1.PrintDialog()
    End Sub

    Private Sub btnPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPreview.Click
        AxEDOffice1.PrintPreview()
    End Sub

    Private Sub btnToolbars_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnToolbars.Click
        ' Flips the control's Toolbars flag, so clicks alternately hide and show them, starting
        ' from the control's current state.
        If AxEDOffice1.Toolbars = True Then
            AxEDOffice1.Toolbars = False
        Else
            AxEDOffice1.Toolbars = True
        End If
    End Sub

    Private Sub btnAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAbout.Click
        ' The about box is shown by the control itself.
        AxEDOffice1.AboutBox()
    End Sub
End Class
