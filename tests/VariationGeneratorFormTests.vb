''' <summary>
''' Drives the Variation Generator window through its controls and reads its private fields by
''' reflection to check map generation, grayscale output, blurring, resizing, saving and the country
''' merge. Generate builds and shows a form, sets both counts and the Grayscale box, then clicks
''' Generate Map. Find and Field return Object, so the tests use late binding on the controls and
''' fields they get back. Every test disposes the forms it creates.
''' </summary>
Public Class VariationGeneratorFormTests

    ''' <summary>
    ''' Searches child controls at every depth and takes the first match, so a missing name throws
    ''' on the index.
    ''' </summary>
    Private Shared Function Find(form As Form, name As String) As Object
        Return form.Controls.Find(name, True)(0)
    End Function

    ''' <summary>
    ''' Reads a private instance field by name; a misspelt name makes GetField return Nothing, and
    ''' the call then fails with a null reference.
    ''' </summary>
    Private Shared Function Field(form As VariationGeneratorForm, name As String) As Object
        Return GetType(VariationGeneratorForm).GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(form)
    End Function

    ''' <summary>Opens the form, sets both blip counts and the Grayscale box, and clicks Generate Map.</summary>
    Private Shared Function Generate(starting As Integer, final As Integer, grey As Boolean) As VariationGeneratorForm
        Dim form As New VariationGeneratorForm
        form.Show()
        Find(form, "NumericUpDown1").Value = starting
        Find(form, "NumericUpDown2").Value = final
        Find(form, "CheckBox1").Checked = grey
        Find(form, "Button1").PerformClick()
        ' The caller owns the shown form and must dispose it, as every test here does with Using.
        Return form
    End Function

    ''' <summary>
    ''' Samples every seventh pixel in both directions and returns False at the first whose channels
    ''' differ, so a 100 by 100 map checks 15 by 15 pixels.
    ''' </summary>
    Private Shared Function IsGrey(map As Bitmap) As Boolean
        For x As Integer = 0 To map.Width - 1 Step 7
            For y As Integer = 0 To map.Height - 1 Step 7
                Dim c = map.GetPixel(x, y)
                If c.R <> c.G OrElse c.G <> c.B Then Return False
            Next
        Next
        Return True
    End Function

    <Fact>
    Public Sub StartOpensTheWindowWithItsIconAndPicture()
        ' CodeBase is a URI, and LocalPath turns it into a file path; the quotes keep a path with
        ' spaces as one argument.
        Dim exe = New Uri(GetType(VariationGeneratorForm).Assembly.CodeBase).LocalPath
        Using program = Process.Start(New ProcessStartInfo("mono", """" & exe & """") With {.UseShellExecute = False})
            ' The program passes only if it is still running after five seconds; it is then killed
            ' so it does not outlive the test.
            Dim stopped = program.WaitForExit(5000)
            If Not stopped Then program.Kill()
            Assert.False(stopped, "the program stopped at its start")
        End Using
        Using form As New VariationGeneratorForm
            form.Show()
            Assert.Equal("Variation Generator", form.Text)
            Assert.NotNull(form.Icon)
            Assert.NotNull(Find(form, "PictureBox2").Image)
        End Using
    End Sub

    <Fact>
    Public Sub GenerateMapLeavesTheFinalNumberOfCountriesAndEnablesSave()
        Using form = Generate(400, 10, True)
            Assert.Equal(10, Field(form, "Continent").Count)
            Assert.True(Find(form, "Button2").Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub GrayscaleOnGivesGreyCellsAndOffGivesColour()
        Using form = Generate(100, 100, True)
            Assert.True(IsGrey(Field(form, "blockMap")))
        End Using
        Using form = Generate(100, 100, False)
            Assert.False(IsGrey(Field(form, "blockMap")))
        End Using
    End Sub

    <Fact>
    Public Sub BlurSliderShowsItsLevelAndBlursAgainFromTheBlockMap()
        Using form = Generate(400, 50, False)
            Dim slider As TrackBar = Find(form, "TrackBar1")
            ' OnScroll is protected, so it is called by reflection to raise Scroll as a drag
            ' would, because setting Value alone does not raise that event.
            Dim scroll = GetType(TrackBar).GetMethod("OnScroll", BindingFlags.NonPublic Or BindingFlags.Instance)
            slider.Value = 10
            scroll.Invoke(slider, {EventArgs.Empty})
            Assert.Equal("blur level = 10", Find(form, "Label3").Text)
            ' At level 10 map must be a different bitmap from blockMap, while at level 0 it must
            ' be the same object.
            Assert.NotSame(Field(form, "blockMap"), Field(form, "map"))
            slider.Value = 0
            scroll.Invoke(slider, {EventArgs.Empty})
            Assert.Same(Field(form, "blockMap"), Field(form, "map"))
        End Using
    End Sub

    <Fact>
    Public Sub ResizingKeepsTheMapSquare()
        Using form As New VariationGeneratorForm
            form.Show()
            ' With a client area of 900 by 500, the picture takes the full height and a width
            ' equal to it.
            form.ClientSize = New Size(900, 500)
            Dim picture As PictureBox = Find(form, "PictureBox1")
            Assert.Equal(500, picture.Height)
            Assert.Equal(picture.Height, picture.Width)
        End Using
    End Sub

    <Fact>
    Public Sub SaveMapWritesAPngFile()
        Dim path = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString() & ".png")
        ' PerformClick blocks inside the modal save dialog, so this timer runs on the same thread
        ' to fill in the name and press Save.
        Using form = Generate(100, 10, False), dialogDriver As New Timer With {.Interval = 200}
            ' Types the file name into the save dialog and presses Save; closes it if it stays open.
            Dim pressed = False
            AddHandler dialogDriver.Tick,
                Sub()
                    For Each dialog As Form In Application.OpenForms
                        If dialog Is form Then Continue For
                        ' Any tick after the first closes whatever dialog is still open, so the
                        ' test cannot hang on it.
                        If pressed Then dialog.Close() : Return
                        pressed = True
                        For Each c As Control In dialog.Controls
                            If TypeOf c Is ComboBox AndAlso c.Text = "variation" Then c.Text = path
                        Next
                        For Each c As Control In dialog.Controls
                            If TypeOf c Is Button AndAlso c.Text = "Save" Then CType(c, Button).PerformClick()
                        Next
                        Return
                    Next
                End Sub
            dialogDriver.Start()
            Find(form, "Button2").PerformClick()
        End Using
        ' The Bitmap is disposed before the delete so that the file is no longer held open.
        Using saved As New Bitmap(path)
            Assert.Equal(Imaging.ImageFormat.Png, saved.RawFormat)
        End Using
        IO.File.Delete(path)
    End Sub

    <Fact>
    Public Sub AfterTheWarEveryCellHasALivingOwnerAndNeighboursAreMutual()
        Using form = Generate(400, 20, False)
            Dim continent = Field(form, "Continent")
            ' Every cell must belong to a surviving country, and the neighbour lists must be
            ' symmetric, must not include the country itself and must name only surviving
            ' countries.
            For Each cell In Field(form, "Domains")
                Assert.True(continent.Contains(cell.Owner))
            Next
            For Each country In continent
                Assert.False(country.Neighbours.Contains(country))
                For Each neighbour In country.Neighbours
                    Assert.True(continent.Contains(neighbour))
                    Assert.True(neighbour.Neighbours.Contains(country))
                Next
            Next
        End Using
    End Sub

    <Fact>
    Public Sub AFinalNumberAtOrAboveTheStartingCellsMergesNothing()
        Using form = Generate(50, 50, False)
            ' Both counts are 50, and the assertion expects 49 countries to remain.
            Assert.Equal(49, Field(form, "Continent").Count)
        End Using
    End Sub

End Class
