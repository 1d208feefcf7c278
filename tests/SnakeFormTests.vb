Imports System.Reflection
Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Drives SnakeForm and its List of Points dialog as the program creates them.
''' </summary>
Public Class SnakeFormTests

    ' A user's click or scroll reaches the form's handlers through the control's protected On... method.
    Private Shared Sub Raise(ByVal target As Control, ByVal method As String, ByVal e As EventArgs)
        ' GetMethod with NonPublic and Instance also finds protected members inherited from base
        ' control types, so OnMouseDown and OnScroll resolve. Invoking one runs the handlers as a
        ' user's action would. A misspelt name gives Nothing, and Invoke then throws.
        target.GetType().GetMethod(method, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(target, New Object() {e})
    End Sub

    Private Shared Function Field(ByVal name As String) As FieldInfo
        ' Reads private fields declared on SnakeForm (force, InitImage, PDialog) by name, so tests
        ' can check state that has no public member.
        Return GetType(SnakeForm).GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance)
    End Function

    Private Shared Function DiscImage() As Bitmap
        Dim bmp As New Bitmap(176, 176)
        Using g As Graphics = Graphics.FromImage(bmp)
            g.Clear(Color.Black)
            ' The bounding box runs from 58 to 118, so the centre is 58 + 60 / 2 = 88 on both
            ' axes.
            g.FillEllipse(Brushes.White, 58, 58, 60, 60)
        End Using
        Return bmp
    End Function

    ' The form with an image loaded as File > Open leaves it: a white disc of radius 30 centred at
    ' (88, 88) and eight points on a circle of radius 60 around it.
    Private Shared Function DiscForm(ByVal bmp As Bitmap) As SnakeForm
        Dim form As New SnakeForm()
        ' The form is shown so that its buttons can be clicked: Button.PerformClick does nothing
        ' for a control that cannot be selected.
        form.Show()
        form.SnakeBox.Image = bmp
        ' InitImage gets its own copy, so drawing on the shown image leaves the stored one
        ' untouched for Reload.
        Field("InitImage").SetValue(form, New Bitmap(bmp))
        AddOutline(form)
        Return form
    End Function

    Private Shared Sub AddOutline(ByVal form As SnakeForm)
        For k As Integer = 0 To 7
            ' With k = 0 the point is (148, 88). With k = 1 it is 88 + 42.43 in both axes, which
            ' converts to (130, 130). With k = 2 it is (88, 148).
            form.SelectionPoints.Add(New Point(88 + 60 * Math.Cos(k * Math.PI / 4), 88 + 60 * Math.Sin(k * Math.PI / 4)))
        Next
    End Sub

    Private Shared Function RedPixels(ByVal img As Image) As List(Of Point)
        Dim red As New List(Of Point)
        Dim bmp As Bitmap = img
        ' The scan goes column by column, so two results compare equal only when the same pixels
        ' are red. The save test relies on that order.
        For x As Integer = 0 To bmp.Width - 1
            For y As Integer = 0 To bmp.Height - 1
                ' Only exact opaque red counts. Comparing ToArgb values avoids Color equality,
                ' which also compares names.
                If bmp.GetPixel(x, y).ToArgb() = Color.Red.ToArgb() Then red.Add(New Point(x, y))
            Next
        Next
        Return red
    End Function

    ' Answers each file dialog that shows while the timer runs with its Open or Save button, or
    ' closes each dialog as Cancel does.
    Private Shared Function Answering(ByVal accept As Boolean) As Windows.Forms.Timer
        Dim answer As New Windows.Forms.Timer With {.Interval = 200}
        AddHandler answer.Tick, Sub()
                                    ' The loop counts down because Close can remove a form from
                                    ' OpenForms, and this way the indices not yet visited stay
                                    ' valid.
                                    For i As Integer = Application.OpenForms.Count - 1 To 0 Step -1
                                        Dim dialog As Form = Application.OpenForms(i)
                                        If TypeOf dialog Is SnakeForm Then Continue For
                                        If Not accept Then dialog.Close()
                                        For Each button As Control In dialog.Controls
                                            ' Only direct children of the dialog whose text is
                                            ' exactly Open or Save are clicked.
                                            If accept And (button.Text = "Open" Or button.Text = "Save") Then CType(button, Button).PerformClick()
                                        Next
                                    Next
                                End Sub
        ' The timer ticks on the UI thread while the dialog's modal loop runs. The caller must
        ' Stop it afterwards, or it keeps closing every form but SnakeForm in the tests that
        ' follow.
        answer.Start()
        Return answer
    End Function

    ' A file for the file dialogs, in a folder of its own that nothing else writes to: with /tmp
    ' shown, a click on the dialog's Save button was seen to block under Mono.
    Private Shared Function DialogFile(ByVal name As String) As String
        Dim folder As String = IO.Path.Combine(IO.Path.GetTempPath(), "snake-tests")
        ' CreateDirectory does nothing if the folder exists, so each run reuses the same folder
        ' and file names.
        IO.Directory.CreateDirectory(folder)
        Return IO.Path.Combine(folder, name)
    End Function

    <Fact>
    Public Sub OpensWithForcePointSevenInEveryCulture()
        Dim culture As Globalization.CultureInfo = Thread.CurrentThread.CurrentCulture
        Try
            For Each name As String In New String() {"en-US", "el-GR"}
                ' el-GR writes decimals with a comma, so a force parsed or formatted through the
                ' culture would show up here.
                Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo(name)
                Using form As New SnakeForm()
                    ' The bar holds force times 100: 0.7 gives 70.
                    Assert.Equal(0.7, Field("force").GetValue(form))
                    Assert.Equal(70, form.forceBar.Value)
                End Using
            Next
        Finally
            ' Restoring in Finally keeps a failed assert from leaving the thread in Greek culture
            ' for later tests.
            Thread.CurrentThread.CurrentCulture = culture
        End Try
    End Sub

    <Fact>
    Public Sub MouseButtonsAddClearAndSetTheOutline()
        Using form As New SnakeForm()
            Raise(form.SnakeBox, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, 10, 20, 0))
            Assert.Equal(New Point() {New Point(10, 20)}, form.SelectionPoints.ToArray())
            Raise(form.SnakeBox, "OnMouseDown", New MouseEventArgs(MouseButtons.Middle, 1, 10, 20, 0))
            ' After a middle click, six points are expected, and the single clicked point is no
            ' longer first.
            Assert.Equal(6, form.SelectionPoints.Count)
            Assert.Equal(New Point(97, 60), form.SelectionPoints(0))
            Raise(form.SnakeBox, "OnMouseDown", New MouseEventArgs(MouseButtons.Right, 1, 10, 20, 0))
            Assert.Empty(form.SelectionPoints)
        End Using
    End Sub

    <Fact>
    Public Sub ForceBarAndClearSelection()
        Using form As New SnakeForm()
            form.Show()
            form.forceBar.Value = 35
            ' Setting Value does not raise Scroll, so the handler is run by hand. A value of 35
            ' must give a force of 0.35.
            Raise(form.forceBar, "OnScroll", EventArgs.Empty)
            Assert.Equal(0.35, Field("force").GetValue(form))
            form.SelectionPoints.Add(New Point(1, 1))
            form.ClearButton.PerformClick()
            Assert.Empty(form.SelectionPoints)
        End Using
    End Sub

    <Fact>
    Public Sub ActiveContourSettlesOnTheDiscEdge()
        Using form As SnakeForm = DiscForm(DiscImage())
            form.SnakeButton.PerformClick()
            Dim red As List(Of Point) = RedPixels(form.SnakeBox.Image)
            ' More than 100 red pixels, each within 30 ± 3 of the centre, means the contour shrank
            ' from radius 60 onto the disc edge.
            Assert.True(red.Count > 100)
            For Each pt As Point In red
                Assert.InRange(Math.Sqrt((pt.X - 88) ^ 2 + (pt.Y - 88) ^ 2), 27, 33)
            Next
        End Using
    End Sub

    <Fact>
    Public Sub ActiveContourStopsAtPointsOutOfBounds()
        ' Scaled to 100 by 100, the image is smaller than the outline: the k = 0 point (148, 88)
        ' already lies outside it.
        Using form As SnakeForm = DiscForm(New Bitmap(DiscImage(), 100, 100))
            ' The out-of-bounds message box is closed as soon as it shows.
            Dim closer As Windows.Forms.Timer = Answering(False)
            form.SnakeButton.PerformClick()
            ' Stopping right after the blocking click keeps the closer from acting on forms in
            ' other tests.
            closer.Stop()
            Assert.Empty(RedPixels(form.SnakeBox.Image))
        End Using
    End Sub

    <Fact>
    Public Sub ReloadShowsTheImageAsOpened()
        Dim opened As Bitmap = DiscImage()
        ' The form gets a copy, so the opened image stays unchanged as the reference for every
        ' pixel.
        Using form As SnakeForm = DiscForm(New Bitmap(opened))
            form.SnakeButton.PerformClick()
            form.ReloadButton.PerformClick()
            Assert.Empty(form.SelectionPoints)
            AddOutline(form)
            form.SnakeButton.PerformClick()
            ' Two runs and two reloads must still leave no red from either run.
            form.ReloadButton.PerformClick()
            Dim shown As Bitmap = form.SnakeBox.Image
            For x As Integer = 0 To opened.Width - 1
                For y As Integer = 0 To opened.Height - 1
                    Assert.Equal(opened.GetPixel(x, y), shown.GetPixel(x, y))
                Next
            Next
        End Using
    End Sub

    <Fact>
    Public Sub OpenShowsPaletteColoursAndCancelKeepsTheWork()
        ' A 1-bit image whose palette puts white at index 0, the index of every pixel.
        Dim path As String = DialogFile("1bit.png")
        Using bw As New Bitmap(20, 10, Imaging.PixelFormat.Format1bppIndexed)
            ' Palette returns a copy, so the entries are changed and then assigned back.
            Dim pal As Imaging.ColorPalette = bw.Palette
            pal.Entries(0) = Color.White
            pal.Entries(1) = Color.Black
            bw.Palette = pal
            bw.Save(path, Imaging.ImageFormat.Png)
        End Using
        Using form As New SnakeForm()
            form.Show()
            form.SelectionPoints.Add(New Point(1, 1))
            form.openFD.FileName = path
            Dim answer As Windows.Forms.Timer = Answering(True)
            form.mnuOpen.PerformClick()
            answer.Stop()
            Dim opened As Bitmap = form.SnakeBox.Image
            ' White at (5, 5) shows that the palette was honoured rather than the index being read
            ' as black.
            Assert.Equal(Color.White.ToArgb(), opened.GetPixel(5, 5).ToArgb())
            Assert.Empty(form.SelectionPoints)
            form.SelectionPoints.Add(New Point(1, 1))
            answer = Answering(False)
            form.mnuOpen.PerformClick()
            answer.Stop()
            ' Cancel keeps the very same image object and the one point added before it.
            Assert.Same(opened, form.SnakeBox.Image)
            Assert.Single(form.SelectionPoints)
        End Using
    End Sub

    <Fact>
    Public Sub SaveWritesTheResultAndCancelWritesNothing()
        Dim path As String = DialogFile("saved.png")
        ' Deleting first means the file found after saving comes from this run.
        IO.File.Delete(path)
        Using form As SnakeForm = DiscForm(DiscImage())
            form.SnakeButton.PerformClick()
            form.saveFD.FileName = path
            Dim answer As Windows.Forms.Timer = Answering(True)
            form.mnuSave.PerformClick()
            answer.Stop()
            ' Disposing the bitmap releases the file before it is deleted at the next step.
            Using saved As New Bitmap(path)
                Assert.Equal(RedPixels(form.SnakeBox.Image), RedPixels(saved))
            End Using
            IO.File.Delete(path)
            answer = Answering(False)
            form.mnuSave.PerformClick()
            answer.Stop()
            ' Cancelling the save dialog writes nothing, so the deleted file stays absent.
            Assert.False(IO.File.Exists(path))
        End Using
    End Sub

    ' Opens List of Points, makes the same edits each time and closes it with the given button.
    Private Shared Sub EditPoints(ByVal form As SnakeForm, ByVal ok As Boolean)
        Dim dialog As InPointsDialog = Field("PDialog").GetValue(form)
        Dim editor As New Windows.Forms.Timer With {.Interval = 100}
        AddHandler editor.Tick, Sub()
                                    ' Stopping at once makes the edits run on the first tick only.
                                    editor.Stop()
                                    ' The count leaves out the grid's blank new row. Three rows
                                    ' means the dialog reloaded the form's points, even after a
                                    ' cancelled edit.
                                    Assert.Equal(3, dialog.PointsGrid.Rows.Count - 1)
                                    ' Row 1's X goes from 3 to 50, giving (50, 4).
                                    dialog.PointsGrid.Rows(1).Cells(0).Value = 50
                                    dialog.PointsGrid.Rows.Add(70, 80)
                                    ' This row has an empty Y, so OK skips it and only (70, 80) is
                                    ' added.
                                    dialog.PointsGrid.Rows.Add(90, Nothing)
                                    If ok Then dialog.OK_Button.PerformClick() Else dialog.Cancel_Button.PerformClick()
                                End Sub
        editor.Start()
        ' The tick must come while this click is still open on the dialog, so the timer is started
        ' before it.
        form.PointsButton.PerformClick()
    End Sub

    <Fact>
    Public Sub ListOfPointsEditsReachTheFormOnOkOnly()
        Using form As New SnakeForm()
            form.Show()
            Dim pts As Point() = {New Point(1, 2), New Point(3, 4), New Point(5, 6)}
            form.SelectionPoints.AddRange(pts)
            EditPoints(form, False)
            ' Cancel leaves the form's three points unchanged.
            Assert.Equal(pts, form.SelectionPoints.ToArray())
            EditPoints(form, True)
            Assert.Equal(New Point() {New Point(1, 2), New Point(50, 4), New Point(5, 6), New Point(70, 80)}, form.SelectionPoints.ToArray())
        End Using
    End Sub

End Class
