''' <summary>
''' Dialog where the points of the outline are read and typed as numbers, one row a point.
''' </summary>
''' <remarks></remarks>
Public Class InPointsDialog
    Private OwnerForm As SnakeForm

    Sub New(ByVal form As SnakeForm)
        InitializeComponent()
        OwnerForm = form

    End Sub

    Private Sub InPointsDialog_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        If Not Visible Then Exit Sub
        ' The form replaces its list on Clear Selection and Reload Image, so it is read at each showing.
        PointsGrid.Rows.Clear()
        For Each pt As Point In OwnerForm.SelectionPoints
            PointsGrid.Rows.Add(pt.X, pt.Y)
        Next

    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Dim pts As New List(Of Point)
        For Each row As DataGridViewRow In PointsGrid.Rows
            ' A row whose X or Y is left empty, the new row among them, is not a point.
            If Not IsNumeric(row.Cells(0).Value) OrElse Not IsNumeric(row.Cells(1).Value) Then Continue For
            pts.Add(New Point(row.Cells(0).Value, row.Cells(1).Value))
        Next
        OwnerForm.SelectionPoints = pts
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

End Class
