''' <summary>
''' Builds a random political map. A square grid of cells starts with one country per cell, each
''' linked to the countries in adjacent cells. Random conquests then merge countries until only the
''' requested number remain. The cells are painted in their owners' colours, optionally blurred, and
''' the result can be saved as a PNG. Generation must run in this order: colonize, link neighbours,
''' wage war, draw, blur. `blockMap` keeps the sharp drawing, so the blur level can change later
''' without generating a new map.
''' </summary>
Public Class VariationGeneratorForm


    Private Class Domain


        Public X As Integer
        Public Y As Integer
        Public Owner As Country

        ''' <summary>
        ''' Each link starts out pointing at the domain itself, so a cell on the grid edge keeps a
        ''' self-link in that direction instead of Nothing.
        ''' </summary>
        Public DomainLeft As Domain = Me
        Public DomainRight As Domain = Me
        Public DomainUp As Domain = Me
        Public DomainDown As Domain = Me

        ''' <summary>
        ''' Pixel rectangle in `PictureBox1` coordinates, fixed when the cell is created and reused
        ''' by `GenerateMap`.
        ''' </summary>
        Public Bounds As RectangleF

        Public Sub New(nx As Integer, ny As Integer)
            X = nx : Y = ny
        End Sub

    End Class

    Private Class Country

        Public HomeLand As Domain
        Public Territory As New List(Of Domain)
        Public Name As String
        Public Neighbours As New List(Of Country)
        Public Power As Integer
        Public MapColour As Color
    End Class

    Private Structure BorderPost

        Public X As Integer
        Public Y As Integer
        Public Neighbour As Country

    End Structure

    Dim FieldsX As Integer
    Dim FieldsY As Integer
    Dim Continent As New List(Of Country)

    ''' <summary>
    ''' Indexed (X, Y). It is filled by `ColonizeLand` and read by `MeetNeighbours` to find adjacent
    ''' cells.
    ''' </summary>
    Dim Domains(,) As Domain

    Dim grayScale As Boolean = False
    ''' <summary>
    ''' The bitmap that gets painted. With blur 0 it is the same object as `blockMap`, which is why
    ''' the disposal code checks identity first.
    ''' </summary>
    Dim map As Bitmap
    Dim blockMap As Bitmap


    Dim RNG As New Random

    Dim SW As New Stopwatch 'for benchmarking

    Sub SaveImage(filename As String, image As Image)
        Dim savepath As String = IO.Path.Combine(My.Application.Info.DirectoryPath, filename & ".png")

        Dim bmp As New Bitmap(image.Width, image.Height)
        Dim g = Graphics.FromImage(bmp)
        g.DrawImageUnscaled(image, Point.Empty)

        g.Dispose()

        bmp.Save(savepath, Imaging.ImageFormat.Png)
        bmp.Dispose()


    End Sub


    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click

        Dim area As Integer = Convert.ToInt32(NumericUpDown1.Value)
        ' `CInt` rounds the square root to the nearest integer, so an area of 50 gives 7 and only
        ' 49 cells.
        FieldsX = CInt(Math.Sqrt(area))
        FieldsY = FieldsX
        ReDim Domains(FieldsX - 1, FieldsY - 1)

        Continent = New List(Of Country)

        ' `MeetNeighbours` looks cells up in `Domains`, so every cell must exist first, and the
        ' war needs the neighbour lists those calls build.
        ColonizeLand()
        MeetNeighbours()
        UnleashContinentalWar()

        Dim oldMap As Bitmap = map, oldBlockMap As Bitmap = blockMap
        blockMap = GenerateMap()

        map = BlurBitmap(blockMap, TrackBar1.Value)
        ' The old maps are released once replaced; with no blur they are one bitmap.
        If oldMap IsNot oldBlockMap Then oldMap?.Dispose()
        oldBlockMap?.Dispose()

        PictureBox1.Invalidate()

        Button2.Enabled = True

    End Sub

    Private Sub ColonizeLand()

        For Y As Integer = 0 To FieldsY - 1

            For X As Integer = 0 To FieldsX - 1

                'create the country
                Dim Country As New Country With {.HomeLand = New Domain(X, Y)}
                'define its bounds
                With Country.HomeLand
                    .Owner = Country

                    ' Cell size is the control width divided by the column count, so a 400-pixel
                    ' box with 7 columns gives cells about 57.14 pixels wide.
                    Dim cellWidth As Single = PictureBox1.Width / FieldsX
                    Dim cellHeight As Single = PictureBox1.Height / FieldsY
                    .Bounds = New RectangleF(.X * cellWidth, .Y * cellHeight, cellWidth, cellHeight)

                End With
                Domains(X, Y) = Country.HomeLand

                'build the country
                With Country
                    .Territory.Add(.HomeLand)
                    ' The count is read before the add, so names run from 0 in row-major order:
                    ' index = Y * `FieldsX` + X.
                    .Name = "Country No. " & Continent.Count.ToString
                    .Power = 1
                    .MapColour = RandomColour()
                End With

                Continent.Add(Country)

            Next

        Next

    End Sub

    Private Sub MeetNeighbours()

        ' At this stage every country owns only its homeland, so the homeland's grid position
        ' decides its neighbours. A corner gets 2, an edge cell 3 and an inner cell 4.
        For Each country In Continent

            With country.HomeLand

                If .Y > 0 Then

                    Dim targetDomain = Domains(.X, .Y - 1)

                    country.Neighbours.Add(targetDomain.Owner)
                    country.HomeLand.DomainUp = targetDomain


                Else

                    ' On the top row `DomainUp` is still the self-link, so this only reassigns the
                    ' homeland's own owner.
                    country.HomeLand.DomainUp.Owner = country

                End If

                If .Y < FieldsY - 1 Then

                    Dim targetDomain = Domains(.X, .Y + 1)

                    country.Neighbours.Add(targetDomain.Owner)
                    country.HomeLand.DomainDown = targetDomain


                Else

                    country.HomeLand.DomainDown.Owner = country

                End If

                If .X > 0 Then

                    Dim targetDomain = Domains(.X - 1, .Y)

                    country.Neighbours.Add(targetDomain.Owner)
                    country.HomeLand.DomainLeft = targetDomain


                Else

                    country.HomeLand.DomainLeft.Owner = country

                End If

                If .X < FieldsX - 1 Then

                    Dim targetDomain = Domains(.X + 1, .Y)

                    country.Neighbours.Add(targetDomain.Owner)
                    country.HomeLand.DomainRight = targetDomain


                Else

                    country.HomeLand.DomainRight.Owner = country

                End If


            End With

        Next

    End Sub

    Private Sub AttackNeighbour()

        ' Any surviving country may attack, and it picks uniformly among its current neighbours.
        Dim Aggressor = Continent(RNG.Next(0, Continent.Count))
        Dim Victim = Aggressor.Neighbours(RNG.Next(0, Aggressor.Neighbours.Count))

        Dim winner As Country = DecideBattle(Aggressor, Victim)

        If winner Is Aggressor Then

            AssimilateLoser(Aggressor, Victim)

        Else

            AssimilateLoser(Victim, Aggressor)

        End If


    End Sub
    Private Function DecideBattle(Aggressor As Country, Victim As Country) As Country

        ' The aggressor wins every battle as written, so the `Else` branch in `AttackNeighbour` is
        ' never taken.
        Return Aggressor
    End Function
    Private Sub AssimilateLoser(Winner As Country, Loser As Country)

        ' The mutual link is removed first so the loop below never adds the winner to its own
        ' neighbour list.
        Winner.Neighbours.Remove(Loser) 'don't need to be at war with ourselves
        Loser.Neighbours.Remove(Winner)

        With Loser

            ' The loop changes only the neighbours' lists and the winner's list, never
            ' `Loser.Neighbours`, so the index stays valid.
            For loserNID As Integer = 0 To .Neighbours.Count - 1

                Dim Neighbour = .Neighbours(loserNID)

                If Not Winner.Neighbours.Contains(Neighbour) Then Winner.Neighbours.Add(Neighbour)
                If Not Neighbour.Neighbours.Contains(Winner) Then Neighbour.Neighbours.Add(Winner)

                ' Removing the loser everywhere means no list keeps pointing at a country that has
                ' left `Continent`.
                Neighbour.Neighbours.Remove(Loser)

            Next

            Continent.Remove(Loser)

        End With

        Winner.Territory.AddRange(Loser.Territory)
        ' Every domain of the winner is restamped, not just the new ones; this covers the loser's
        ' cells, which still name the loser.
        For Each dom In Winner.Territory
            dom.Owner = Winner
        Next
        ' `Power` counts victories plus the starting 1, not the size of the territory.
        Winner.Power += 1

    End Sub

    Private Sub UnleashContinentalWar()

        ' Each battle removes exactly one country. So 49 countries with a target of 5 take 44
        ' battles, and a target at or above the starting count means none at all.
        Do Until Continent.Count <= Convert.ToInt32(NumericUpDown2.Value)
            AttackNeighbour()
        Loop

    End Sub

    Private Function GenerateMap() As Bitmap
        ' The bitmap uses `ClientSize`, while `Bounds` were computed from the control's outer
        ' `Width`/`Height`.
        Dim bmp As Bitmap = New Bitmap(PictureBox1.ClientSize.Width, PictureBox1.ClientSize.Height)
        Using gfx As Graphics = Graphics.FromImage(bmp)
            For Each landDomain In Domains
                Using solid_br As New SolidBrush(landDomain.Owner.MapColour)
                    gfx.FillRectangle(solid_br, landDomain.Bounds)
                End Using
            Next
        End Using

        Return bmp

    End Function

    Private Function RandomColour() As Color

        Dim r As Integer = RNG.Next(256)
        ' In grayscale a single random value fills all three channels. Colour mode draws two more
        ' values from the shared generator.
        If grayScale Then Return Color.FromArgb(r, r, r) Else Return Color.FromArgb(r, RNG.Next(256), RNG.Next(256))

    End Function

    Private Function BlurBitmap(bmp As Bitmap, ByVal factor As Integer) As Bitmap

        ' Returning the input itself, not a copy, is what the callers' `oldMap IsNot blockMap`
        ' checks rely on.
        If factor = 0 Then Return bmp

        Dim blurred_bmp As Bitmap = New Bitmap(bmp.Width, bmp.Height)
        ' Blurs by shrinking and re-enlarging: a 400-pixel map at factor 4 becomes 100 pixels,
        ' then is stretched back to 400, smearing the cell borders.
        Dim small_bmp As Bitmap = New Bitmap(bmp, bmp.Width \ factor, bmp.Height \ factor)

        Using gr_small As Graphics = Graphics.FromImage(small_bmp)
            gr_small.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
            gr_small.DrawImage(bmp, 0, 0, small_bmp.Width, small_bmp.Height)
        End Using

        Using gr_blurred As Graphics = Graphics.FromImage(blurred_bmp)
            gr_blurred.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBilinear
            gr_blurred.Clear(Color.Black)
            ' Half-pixel offset aligns sampling on pixel centres, so the enlarged image is not
            ' shifted by half a source pixel.
            gr_blurred.PixelOffsetMode = Drawing2D.PixelOffsetMode.Half
            gr_blurred.DrawImage(small_bmp, 0, 0, bmp.Width, bmp.Height)
        End Using
        small_bmp.Dispose()

        Return blurred_bmp

    End Function

    Private Sub PictureBox1_Paint(sender As Object, e As PaintEventArgs) Handles PictureBox1.Paint

        ' The map is stretched to the current client area, so a resize after generation scales the
        ' image rather than redrawing it.
        If map IsNot Nothing Then e.Graphics.DrawImage(map, New Rectangle(Point.Empty, PictureBox1.ClientSize))

    End Sub

    Private Sub VariationGeneratorForm_Resize(sender As Object, e As EventArgs) Handles Me.Resize

        ' Keeps the drawing area square to match the square grid.
        PictureBox1.Width = PictureBox1.Height
        PictureBox1.Invalidate()

    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs)

        grayScale = Not grayScale

    End Sub

    Private Sub CheckBox1_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox1.CheckedChanged

        ' This affects only the colours chosen at the next generation; the current map keeps its
        ' colours.
        grayScale = CheckBox1.Checked

    End Sub

    Private Sub Label1_Click(sender As Object, e As EventArgs) Handles Label1.Click

    End Sub

    Private Sub PictureBox1_Click(sender As Object, e As EventArgs) Handles PictureBox1.Click

    End Sub

    Private Sub SaveFileDialog1_FileOk(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles SaveFileDialog1.FileOk

        'saving code for ye'.png
        Dim savepath As String = IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.Temp, _
            SaveFileDialog1.FileName)
        ' If the dialog's file name is already a full path, `Path.Combine` returns that path
        ' instead of one under the temp folder.
        PictureBox1.Image.Save(savepath, Imaging.ImageFormat.Png)

    End Sub

    Private Sub Label6_Click(sender As Object, e As EventArgs) Handles Label6.Click

    End Sub

    Private Sub Button2_Click_1(sender As Object, e As EventArgs) Handles Button2.Click
        ' `FilterIndex` is 1-based, and the filter has only one entry, so PNG is 1.
        Const FilterIndex_PNG As Integer = 1

        ' Show the dialog, and retrieve a stream that corresond to the selected file name.
        Dim sfd As New SaveFileDialog
        Dim result As DialogResult
        With sfd
            ' Set parameters
            .FileName = "variation"
            .Filter = "PNG Image|*.png"
            .Title = "Save variation Image File"
            result = .ShowDialog()

        End With

        If result <> DialogResult.OK OrElse sfd.FileName = "" Then
            ' CANCEL or empty file name
        Else
            ' Get Stream corresponding to the file name.
            Dim fs As System.IO.FileStream = sfd.OpenFile()

            Select Case sfd.FilterIndex


                Case FilterIndex_PNG
                    ' Write an image stream to a PNG file.
                    Dim w As Integer = PictureBox1.Width
                    Dim h As Integer = PictureBox1.Height
                    Dim bmp As New Bitmap(w, h)
                    ' `DrawToBitmap` captures what the control currently shows, including the map
                    ' drawn by the `Paint` handler.
                    PictureBox1.DrawToBitmap(bmp, New Rectangle(0, 0, w, h))
                    ' Storing the capture in `Image` also makes it available to
                    ' `SaveFileDialog1_FileOk`, which saves `PictureBox1.Image`.
                    PictureBox1.Image = bmp
                    ' Save the image to PNG (stream, no image quality settings)
                    PictureBox1.Image.Save(fs, System.Drawing.Imaging.ImageFormat.Png)


            End Select
            fs.Close()
        End If

    End Sub

    Private Sub Label7_Click(sender As Object, e As EventArgs) Handles Label7.Click

    End Sub

    Private Sub Label4_Click(sender As Object, e As EventArgs) Handles Label4.Click

    End Sub

    Private Sub TrackBar1_Scroll(sender As Object, e As EventArgs) Handles TrackBar1.Scroll

        Label3.Text = "blur level = " + TrackBar1.Value.ToString
        ' Forces the label to repaint right away, because the blur below can take a while on a
        ' large map.
        Label3.Refresh()
        Dim oldMap As Bitmap = map
        ' Before the first generation `map` is Nothing, so moving the slider changes only the
        ' label.
        If map IsNot Nothing Then map = BlurBitmap(blockMap, TrackBar1.Value)
        ' The previous blurred map is released unless it was `blockMap` itself, which is still
        ' needed as the blur source.
        If oldMap IsNot blockMap Then oldMap?.Dispose()

        PictureBox1.Invalidate()

    End Sub

End Class
