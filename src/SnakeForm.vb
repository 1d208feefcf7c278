' Lets the user load an image, mark a starting contour by clicking on SnakeBox, run a native
' active-contour routine from a DLL over it, and save the outcome. The mouse handlers build
' SelectionPoints, and the Paint handler draws them as a red outline over the image.
' SnakeButton_Click turns the image's red channel and the points into Integer arrays and checks
' the points against the image bounds. It then calls the DLL synchronously and paints the returned
' colour buffer onto SnakeBox.Image. InitImage holds a copy of the loaded image, so ReloadButton
' can discard drawn results.
Imports System.Runtime.InteropServices

''' <summary>
''' Form that will contain all the Active Contour stuff, possible images to process and save.
''' </summary>
''' <remarks></remarks>
Public Class SnakeForm
    ''' <summary>
    ''' Native entry point mainSnake. Each ByRef Integer argument is given the first element of an
    ''' Integer array, so the DLL gets the buffer's address. The rgb buffer must hold three values
    ''' per pixel, and the DLL writes its result into it.
    ''' </summary>
    Public Declare Function Snake Lib "dll\snakeDLL.dll" Alias "mainSnake" (ByRef inputimage As Integer, ByVal height As Integer, ByVal width As Integer, ByRef points As Integer, ByVal pointsnum As Integer, ByRef rgb As Integer, ByVal res As Integer, ByVal force As Double) As IntPtr
    ''' <summary>
    ''' Current contour force. The constructor replaces this default with the parsed value of
    ''' forceBox.
    ''' </summary>
    Private force As Double = 0.7
    Private method As Integer = 0
    ''' <summary>
    ''' Force that corresponds to the track bar at its maximum position.
    ''' </summary>
    Private forceMax As Double = 1.0
    ''' <summary>
    ''' Untouched copy of the last opened image, which ReloadButton_Click restores.
    ''' </summary>
    Private InitImage As Bitmap
    ''' <summary>
    ''' Contour vertices in SnakeBox mouse coordinates. The form passes itself to PDialog when it
    ''' creates it.
    ''' </summary>
    Friend SelectionPoints As New Generic.List(Of Point)
    Private PDialog As InPointsDialog

    Sub New()
        InitializeComponent()

        SnakeNotifyIcon.Icon = My.Resources.Resources.Snake

        force = Double.Parse(forceBox.Text.Replace(",", "."), Globalization.CultureInfo.InvariantCulture)
        ' Maps the force onto the track bar: 0.7 * 100 / 1.0 gives position 70. The designer's
        ' text has a decimal comma, so it is read the same way in every culture.
        forceBar.Value = force * forceBar.Maximum / forceMax
        ' PDialog is created once, here, and reused by every PointsButton click.
        SelectionPoints.Clear()
        PDialog = New InPointsDialog(Me)

    End Sub

    Private Sub SnakeBox_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles SnakeBox.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Left Then
            ' A left click appends a vertex, and a right click discards them all.
            SelectionPoints.Add(e.Location)
        ElseIf e.Button = Windows.Forms.MouseButtons.Right Then
            SelectionPoints.Clear()
        ElseIf e.Button = Windows.Forms.MouseButtons.Middle Then
            ' A middle click replaces the points with a fixed six-vertex outline.
            SelectionPoints.Clear()
            SelectionPoints.Add(New Point(97, 60))
            SelectionPoints.Add(New Point(83, 81))
            SelectionPoints.Add(New Point(95, 107))
            SelectionPoints.Add(New Point(113, 112))
            SelectionPoints.Add(New Point(125, 91))
            SelectionPoints.Add(New Point(110, 69))

        End If
        SnakeBox.Refresh()
    End Sub

    Private Sub SnakeBox_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles SnakeBox.Paint
        ' A single point cannot form a polygon, so it is drawn as one red pixel. DrawPolygon
        ' closes the shape from the last point back to the first, so two points give a line.
        If SelectionPoints.Count = 1 Then
            e.Graphics.FillRectangle(System.Drawing.Brushes.Red, SelectionPoints(0).X, SelectionPoints(0).Y, 1, 1)
        ElseIf SelectionPoints.Count > 1 Then
            e.Graphics.DrawPolygon(Pens.Red, SelectionPoints.ToArray())
        End If

    End Sub

    Private Sub SnakeButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SnakeButton.Click
        Dim i As Integer, j As Integer, p As Integer, x As Integer, y As Integer
        If SelectionPoints.Count = 0 Then Exit Sub
        '---------------------------------------------------------optimal values-------------------------------------
        Dim res As Integer = 2
        Dim dlt As Integer = -1
        '-------------------
        Dim inp As Integer() '(0,0) upper left corner in Eikona, all pixelvalues of my image

        ' Only the red component of each pixel is sent, as the intensity value. The outer loop
        ' runs over columns, so the pixel at column i, row j lands at index i*Height + j.
        Dim Eikona As New List(Of Integer)
        For i = 0 To SnakeBox.Image.Width - 1
            For j = 0 To SnakeBox.Image.Height - 1
                Eikona.Add(CType(SnakeBox.Image, Bitmap).GetPixel(i, j).R)
            Next
        Next

        ' Three Integers per pixel for the DLL's colour output.
        Dim outimage() As Integer = New Integer(SnakeBox.Image.Height * SnakeBox.Image.Width * 3 - 1) {}
        inp = Eikona.ToArray
        Dim selpts() As Integer = New Integer(SelectionPoints.Count * 2 - 1) {}
       
        '------- Transform selection List to dynamic Array----------
        For i = 0 To SelectionPoints.Count - 1
            ' Points are interleaved as x0, y0, x1, y1, and so on, and pointsnum tells the DLL how
            ' many pairs there are.
            selpts(2 * i) = SelectionPoints(i).X
            selpts(2 * i + 1) = SelectionPoints(i).Y
        Next
        Dim Eikona_Height As Integer = SnakeBox.Image.Height
        Dim Eikona_Width As Integer = SnakeBox.Image.Width
        Trace.WriteLine("Height: " + Eikona_Height.ToString)
        Trace.WriteLine("Width: " + Eikona_Width.ToString)
        Trace.WriteLine("Num Points: " + SelectionPoints.Count.ToString)

        ' Bounds are checked only after the arrays are built, so an out-of-range point still stops
        ' the run before the DLL is called.
        If Not check_points() Then
            MsgBox("Some of the entered points are out of bounds." + vbCr + _
                    "Please change the values taking into account that the X value " + vbCr + _
                    "must be less than the width of the image [" + Eikona_Width.ToString() + "px] and the Y value must be less than the height of the image [" + Eikona_Height.ToString() + "px].", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        Me.Cursor = System.Windows.Forms.Cursors.AppStarting
        SnakeNotifyIcon.ShowBalloonTip(3000, Nothing, "Snake started." + vbCr + "This might take sometime...", ToolTipIcon.None)

        ' The call blocks the UI thread, so the form does not repaint until the DLL returns.
        Snake(inp(0), Eikona_Height, Eikona_Width, selpts(0), SelectionPoints.Count, outimage(0), res, force)

        Me.Cursor = System.Windows.Forms.Cursors.Default
        SnakeNotifyIcon.ShowBalloonTip(3000, Nothing, "Snake ended!", ToolTipIcon.None)

        Dim outBitmap As Bitmap = New Bitmap(SnakeBox.Width, SnakeBox.Height, Imaging.PixelFormat.Format32bppArgb)
        Dim boxGraphics As Graphics = Graphics.FromImage(SnakeBox.Image)

        ' The output uses the same column-major order as the input, with three values per pixel.
        ' For example, with a height of 100, row 5 of column 2 starts at p = 3*(100*2+5) = 615.
        For x = 0 To Eikona_Height - 1
            For y = 0 To Eikona_Width - 1
                p = 3 * (Eikona_Height * y + x)
                outBitmap.SetPixel(y, x, Color.FromArgb(outimage(p + 2), outimage(p + 2), outimage(p + 1), outimage(p)))
            Next
        Next

        ' The result is drawn into SnakeBox.Image itself, so the loaded pixels are overwritten
        ' until Reload restores them.
        boxGraphics.DrawImage(outBitmap, 0, 0)
        boxGraphics.Dispose()
        outBitmap.Dispose()
        SnakeBox.Refresh()

    End Sub

    Private Sub SnakeBox_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles SnakeBox.MouseMove
        ToolStripStatusLabel2.Text = e.Location.ToString

    End Sub

    Private Sub mnuExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExit.Click
        Me.Close()

    End Sub

    Private Sub mnuOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuOpen.Click

        Dim filename As String = ""
        openFD.Title = "Select an image file to open."
        With openFD
            .Filter = "Image files(*.bmp *.jpg *.png)|*.bmp; *.jpg; *.png"
        End With
        ' If the dialog is cancelled, filename stays empty and nothing changes.
        If openFD.ShowDialog() = Windows.Forms.DialogResult.OK Then filename = openFD.FileName

        If Not filename = "" Then
            ' Points from the previous image are dropped before the new image is shown.
            ClearButton_Click(Me, New System.EventArgs)
            ' The displayed image is kept so it can be disposed only after SnakeBox has a
            ' replacement.
            Dim OldImage As Image = SnakeBox.Image
            Dim TempImage As New Bitmap(filename)
            ' Graphics.FromImage cannot draw onto indexed formats, and Mono's PictureBox shows no
            ' 24bpp image. Every other image is therefore redrawn into a 32bpp ARGB bitmap.
            If TempImage.PixelFormat <> Imaging.PixelFormat.Format32bppArgb Then
                Dim NewConvertedImage As New Bitmap(TempImage.Width, TempImage.Height, System.Drawing.Imaging.PixelFormat.Format32bppArgb)
                Dim g As System.Drawing.Graphics = System.Drawing.Graphics.FromImage(NewConvertedImage)
                ' SourceCopy, nearest-neighbour sampling and no smoothing copy the pixels
                ' one-to-one, without blending or resampling them.
                g.CompositingMode = Drawing2D.CompositingMode.SourceCopy
                g.CompositingQuality = Drawing2D.CompositingQuality.AssumeLinear
                g.InterpolationMode = Drawing2D.InterpolationMode.NearestNeighbor
                g.PixelOffsetMode = Drawing2D.PixelOffsetMode.Half
                g.PageUnit = GraphicsUnit.Pixel
                g.SmoothingMode = Drawing2D.SmoothingMode.None
                g.DrawImageUnscaledAndClipped(TempImage, New Rectangle(0, 0, TempImage.Width, TempImage.Height))
                TempImage.Dispose()
                g.Dispose()
                SnakeBox.Image = NewConvertedImage
            Else
                SnakeBox.Image = TempImage
            End If
            If OldImage IsNot Nothing Then OldImage.Dispose()
            If InitImage IsNot Nothing Then InitImage.Dispose()
            ' A separate copy is made, so later drawing on SnakeBox.Image leaves InitImage
            ' unchanged.
            InitImage = New Bitmap(SnakeBox.Image)
            SnakeBox.Refresh()
        End If
    End Sub

    Private Sub mnuSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSave.Click
        Dim filename As String = ""
        saveFD.Title = "Select an folder and name for the image."
        With saveFD
            .Filter = "Image files(*.png)|*.png"
        End With
        If saveFD.ShowDialog() = Windows.Forms.DialogResult.OK Then filename = saveFD.FileName
        If Not filename = "" Then
            ' This saves the displayed bitmap, including any drawn result. The red selection
            ' outline is drawn only during Paint, so it is not saved.
            SnakeBox.Image.Save(filename, Imaging.ImageFormat.Png)
        End If

    End Sub

    Private Sub forceBar_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles forceBar.Scroll
        ' This maps the bar position back to a force. For example, position 35 with a maximum of
        ' 100 gives 35*1.0/100 = 0.35.
        forceBox.Text = forceBar.Value * forceMax / forceBar.Maximum
        force = Double.Parse(forceBox.Text)

    End Sub

    Private Sub mnuAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAbout.Click
        MsgBox("Snake algorithm: Jane Doe" + vbCrLf + "GUI: John Roe", MsgBoxStyle.Information)

    End Sub


    Private Sub ClearButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ClearButton.Click
        ' A new list replaces the old one instead of clearing it, so any other reference to the
        ' old list keeps its points.
        SelectionPoints = Nothing
        SelectionPoints = New List(Of Point)
        SnakeBox.Refresh()

    End Sub


    Private Sub ReloadButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReloadButton.Click
        ' A fresh copy is made, so the next run cannot draw over InitImage itself.
        If InitImage IsNot Nothing Then SnakeBox.Image = New Bitmap(InitImage)
        ' Clearing also triggers the repaint that shows the restored image.
        ClearButton_Click(Me, New System.EventArgs)

    End Sub

    Private Sub PointsButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PointsButton.Click
        ' The SnakeBox is repainted only when the dialog returns OK.
        If PDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
            SnakeBox.Refresh()
        End If
    End Sub


    ''' <summary>
    ''' Returns False if any point lies outside 0 to Width-1 or 0 to Height-1 of the image. With no
    ''' points it returns True, but SnakeButton_Click exits before calling it in that case.
    ''' </summary>
    Private Function check_points() As Boolean

        Dim correct As Boolean = True
        For Each pt As Point In Me.SelectionPoints
            If pt.X < 0 Or pt.X >= SnakeBox.Image.Width Then
                correct = False
            End If
            If pt.Y < 0 Or pt.Y >= SnakeBox.Image.Height Then
                correct = False
            End If
        Next

        Return correct

    End Function

End Class
