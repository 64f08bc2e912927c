''' <summary>
''' Collects row and column counts plus extra attributes, and on OK builds an HTML div-based table
''' string for the caller. Callers read Cancelled, which starts True at load and is cleared only by
''' OK, and TableString, which OK fills before closing.
''' </summary>
Friend Class frmTableBuilder
    Public Cancelled As Boolean
    Public TableString As String
    Private Sub cmdCancel_Click(eventSender As Object, eventArgs As EventArgs) Handles cmdCancel.Click
        ' A result ends the dialog so that Mono enables the editor again; Hide alone does not.
        Me.DialogResult = DialogResult.Cancel
        Me.Hide()
        Application.DoEvents()
    End Sub
    Private Sub cmdOK_Click(eventSender As Object, eventArgs As EventArgs) Handles cmdOK.Click
        Cancelled = False
        BuildTableString()
        Me.DialogResult = DialogResult.OK
        Me.Hide()
        Application.DoEvents()
    End Sub
    Private Sub frmTableBuilder_Load(eventSender As Object, eventArgs As EventArgs) Handles MyBase.Load
        Me.Icon = My.Resources.yGen_16
        Me.Text = "Table Builder"
        ' Starts True so that closing by Cancel or the window leaves the dialog marked cancelled.
        Cancelled = True
    End Sub
    Private Sub BuildTableString()
        Dim TopTable As String

        Dim intRow As Integer
        Dim intCol As Integer

        'Build the required table
        TopTable = "<div Class='divTable' " + txtTableSettings.Text + ">" + vbNewLine
        ' Val reads only a leading number, so empty or non-numeric text gives 0 and no body divs;
        ' rows 2 and cols 3 give two divTableBody blocks of three divTableRow divs each.
        For intRow = 1 To Val(txtRows.Text)
            TableString = TableString + "<div Class='divTableBody'>" + vbNewLine
            For intCol = 1 To Val(txtCols.Text)
                TableString = TableString + "<div Class='divTableRow'></div>" + vbNewLine
            Next
            TableString = TableString + "</div>" + vbNewLine
        Next
        ' The body is built first, then wrapped in the outer div that carries the user's
        ' attributes.
        TableString = TopTable + TableString + "</div>" + vbNewLine
        TableString = TableString + vbNewLine + vbNewLine
        TableString = TableString + "You must add this to your website CSS file, then deleted it from here:" + vbNewLine + My.Resources.TableCss

    End Sub
    Private Sub TrackBarRows_Scroll(sender As Object, e As EventArgs) Handles TrackBarRows.Scroll
        ' The text box, not the slider, is what BuildTableString reads.
        txtRows.Text = TrackBarRows.Value
    End Sub
    Private Sub TrackBarCols_Scroll(sender As Object, e As EventArgs) Handles TrackBarCols.Scroll
        txtCols.Text = TrackBarCols.Value
    End Sub
    Private Sub TxtTableSettings_TextChanged(sender As Object, e As EventArgs) Handles txtTableSettings.TextChanged

    End Sub
End Class
