''' <summary>
''' Each job of the program through Form1 and its toolstrip, on a copy of movies.dbf in a
''' temporary folder; what a job saves is read back by opening the form again.
''' </summary>
Public Class FormJobsTests
    Implements IDisposable

    Private ReadOnly _Folder As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
    Private ReadOnly _Forms As New List(Of Form)

    Public Sub New()
        Directory.CreateDirectory(_Folder)
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "movies.dbf"), Path.Combine(_Folder, "movies.dbf"))
        ' DataFolder is shared, so every table file opened after this, by any form, comes from
        ' this test's own copy of movies.dbf in its random temporary folder.
        DbfDataLayer.DataFolder = _Folder
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The forms are disposed first, and the folder with its copied table file is deleted after
        ' them.
        _Forms.ForEach(Sub(form) form.Dispose())
        Directory.Delete(_Folder, True)
    End Sub

    ''' <summary>Opens Form1 as the program does, on the registered data folder.</summary>
    Private Function Open() As Form1
        Dim form As New Form1()
        ' By the time Show returns, the form already shows the first stored movie, as
        ' StartShowsTheFirstMovie checks; Open keeps each form so Dispose can close it.
        form.Show()
        _Forms.Add(form)
        Return form
    End Function

    Private Shared Function Find(ByVal form As Form, ByVal name As String) As Control
        ' Find with True searches nested controls as well and takes the first match; a name that
        ' matches nothing gives an empty array, so indexing it throws.
        Return form.Controls.Find(name, True)(0)
    End Function

    Private Shared Sub Click(ByVal form As Form, ByVal command As String)
        ' PerformClick raises the button's Click, so the toolstrip runs the same command a user's
        ' click would; the item is looked up by the name the toolstrip gave it.
        CType(Find(form, "MaintenanceFormToolStrip1"), ToolStrip).Items(command).PerformClick()
    End Sub

    ''' <summary>Title, length and year as the form shows them.</summary>
    Private Shared Function Shown(ByVal form As Form) As String
        ' A whole-number Value prints without decimals, so the first movie reads
        ' "Casablanca|102|1942".
        Return Find(form, "Textbox1").Text & "|" & CType(Find(form, "NumericUpDown1"), NumericUpDown).Value & "|" & Find(form, "Textbox2").Text
    End Function

    Private Shared Sub Type(ByVal form As Form, ByVal title As String, ByVal length As Integer, ByVal year As String)
        ' Each assignment raises the control's change event, which the bound controls hand to the
        ' business object only while it is editing; outside editing the typed values are not
        ' taken.
        Find(form, "Textbox1").Text = title
        CType(Find(form, "NumericUpDown1"), NumericUpDown).Value = length
        Find(form, "Textbox2").Text = year
    End Sub

    <Fact>
    Public Sub StartShowsTheFirstMovie()
        Assert.Equal("Casablanca|102|1942", Shown(Open()))
    End Sub

    <Fact>
    Public Sub BrowseFollowsTheCurrentMovieAndStopsAtTheEnds()
        Dim form As Form1 = Open()
        Click(form, "Next")
        Assert.Equal("The Third Man|104|1949", Shown(form))
        Click(form, "Last")
        ' Last then Next stays on the last movie, and First then Previous stays on the first one,
        ' because moves are clamped to the table's ends.
        Click(form, "Next")
        Assert.Equal("Chinatown|130|1974", Shown(form))
        Click(form, "Previous")
        Assert.Equal("Lawrence of Arabia|216|1962", Shown(form))
        Click(form, "First")
        Click(form, "Previous")
        Assert.Equal("Casablanca|102|1942", Shown(form))
    End Sub

    <Fact>
    Public Sub NewMoviesAreAppendedWithTheNextKeys()
        Dim form As Form1 = Open()
        Click(form, "New")
        Type(form, "Heat", 170, "1995")
        ' The first new row stays added and unsaved, so the single Save below writes both rows;
        ' the test expects keys 10 and 11, in the order the rows were added.
        Click(form, "New")
        Type(form, "Ronin", 122, "1998")
        Click(form, "Save")

        ' A new form reloads from the file, so the asserts see what was written, not what was held
        ' in memory.
        form = Open()
        Click(form, "Last")
        Assert.Equal("Ronin|122|1998", Shown(form))
        Assert.Equal(11, CType(form.PrimaryBusinessObject, MoviesBO).mv_pk)
        Click(form, "Previous")
        Assert.Equal("Heat|170|1995", Shown(form))
        Assert.Equal(10, CType(form.PrimaryBusinessObject, MoviesBO).mv_pk)
    End Sub

    <Fact>
    Public Sub EditIsWrittenAndFieldsAreReadOnlyOutsideEditing()
        Dim form As Form1 = Open()
        Dim title As TextBox = CType(Find(form, "Textbox1"), TextBox)
        Click(form, "Next")
        Click(form, "Next")
        Assert.True(title.ReadOnly)
        Click(form, "Edit")
        Assert.False(title.ReadOnly)
        Type(form, "Vertigo (restored)", 129, "1958")
        Click(form, "Save")
        Assert.True(title.ReadOnly)

        form = Open()
        Click(form, "Next")
        Click(form, "Next")
        Assert.Equal("Vertigo (restored)|129|1958", Shown(form))
        ' The next movie is unchanged, which shows the edit rewrote its record in place instead of
        ' appending one.
        Click(form, "Next")
        Assert.Equal("Lawrence of Arabia|216|1962", Shown(form))
    End Sub

    <Fact>
    Public Sub DeleteRemovesTheMovieFromTheTable()
        Dim form As Form1 = Open()
        Click(form, "Delete")
        ' With the first row gone, the current position 0 now holds the former second movie.
        Assert.Equal("The Third Man|104|1949", Shown(form))

        Assert.Equal("The Third Man|104|1949", Shown(Open()))
    End Sub

    <Fact>
    Public Sub UndoShowsTheSavedValuesAgain()
        Dim form As Form1 = Open()
        Click(form, "Edit")
        Type(form, "Changed", 1, "2000")
        Click(form, "Undo")
        Assert.Equal("Casablanca|102|1942", Shown(form))

        Click(form, "New")
        Type(form, "Unsaved", 1, "2000")
        ' Undo drops the added row altogether, so Last still reaches Chinatown.
        Click(form, "Undo")
        Click(form, "Last")
        Assert.Equal("Chinatown|130|1974", Shown(form))
        ' Nothing has changed here, so this Save writes nothing, and the reopened forms check that
        ' both ends of the file are intact.
        Click(form, "Save")

        form = Open()
        Click(form, "Last")
        Assert.Equal("Chinatown|130|1974", Shown(form))
        Assert.Equal("Casablanca|102|1942", Shown(Open()))
    End Sub

    <Fact>
    Public Sub SaveWithAnEmptyTitleIsRefusedAndTheRuleShown()
        Dim form As Form1 = Open()
        Click(form, "New")
        Type(form, "", 95, "2001")
        Click(form, "Save")
        ' The test expects an empty title to break a rule, so Save refuses and a non-empty error
        ' is shown beside the title box.
        Assert.NotEqual("", form.ErrorProvider.GetError(Find(form, "Textbox1")))

        form = Open()
        Click(form, "Last")
        ' The refused row never reached the file, so the last stored movie is still Chinatown.
        Assert.Equal("Chinatown|130|1974", Shown(form))
    End Sub

    <Fact>
    Public Sub NewMovieOnATableWithNoRowsGetsKeyOne()
        ' The header of movies.dbf alone, its record count set to 0.
        Dim path As String = System.IO.Path.Combine(_Folder, "movies.dbf")
        Dim bytes As Byte() = File.ReadAllBytes(path)
        ' The header length is read from bytes 8 and 9; a VB array declared with that bound has
        ' one more byte, which receives the end-of-file mark 0x1A.
        Dim header(BitConverter.ToInt16(bytes, 8)) As Byte
        Array.Copy(bytes, header, header.Length - 1)
        ' The record count at offset 4 becomes zero, so no record is read.
        BitConverter.GetBytes(0).CopyTo(header, 4)
        header(header.Length - 1) = &H1A
        File.WriteAllBytes(path, header)

        Dim form As Form1 = Open()
        ' With no current row, every field reads as Nothing, which shows as an empty text in the
        ' text boxes and as 0 in the numeric box.
        Assert.Equal("|0|", Shown(form))
        Click(form, "New")
        ' The maximum key of a table with no records comes back as DBNull, and the test expects
        ' the first new key to be 1.
        Assert.Equal(1, CType(form.PrimaryBusinessObject, MoviesBO).mv_pk)
    End Sub

End Class
