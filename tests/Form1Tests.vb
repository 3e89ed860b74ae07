Imports System.Reflection

''' <summary>
''' xUnit makes a new instance of this class for each test, so the constructor below runs before
''' every test and no test sees another's files.
''' </summary>
Public Class Form1Tests

    ' Each test works in a new folder made the current one, as the program reads commands.json from there.
    Public Sub New()
        ' GetRandomFileName gives a fresh name each time, so relative files such as commands.json
        ' and the gifs land in a folder of their own.
        Environment.CurrentDirectory = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName
    End Sub

    ''' <summary>
    ''' The description is derived from the name, so a command "neon" gets "neon desc", which the
    ''' window title checks rely on.
    ''' </summary>
    Private Shared Function Cmd(name As String, type As String, ParamArray data As String()) As Form1.SlashCommand
        Return New Form1.SlashCommand With {.name = name, .desc = name + " desc", .type = type, .data = data}
    End Function

    ' Writes commands.json, then shows Form1, whose Load reads it.
    Private Shared Function ShowForm(ParamArray commands As Form1.SlashCommand()) As Form1
        ' The commands are written as an object keyed by name, so two commands with the same name
        ' make ToDictionary throw before the form is built.
        File.WriteAllText("commands.json", JsonConvert.SerializeObject(commands.ToDictionary(Function(c) c.name)))
        Dim form As New Form1
        form.Show()
        Return form
    End Function

    ''' <summary>
    ''' The On... methods are protected, so reflection calls them to fire the control's events as if
    ''' the user had acted, with no real mouse input.
    ''' </summary>
    Private Shared Sub Raise(target As Control, method As String, args As EventArgs)
        target.GetType().GetMethod(method, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(target, {args})
    End Sub

    Private Shared Sub ClickNode(form As Form1, index As Integer)
        Dim tree As TreeView = form.Controls("TreeCommands")
        ' Simulates a single left click at the control's corner on the node at the given index.
        Raise(tree, "OnNodeMouseClick", New TreeNodeMouseClickEventArgs(tree.Nodes(index), MouseButtons.Left, 1, 0, 0))
    End Sub

    Private Shared Function GifAddress(name As String) As String
        Using gif As New Bitmap(10, 10)
            gif.Save(name, Imaging.ImageFormat.Gif)
        End Using
        ' AbsoluteUri turns the full path into a file URI, the same form the tests then expect to
        ' find back in picture texts and the address box.
        Return New Uri(Path.GetFullPath(name)).AbsoluteUri
    End Function

    <Fact>
    Public Sub StartListsCommandsAndCounts()
        ' Node text is the name, a comma and the data count, so neon with three entries reads
        ' "neon, 3"; the expected list has no node for test.
        Using form = ShowForm(Cmd("neon", "embed", "a", "b", "c"), Cmd("test", "embed", "d"), Cmd("rainy_mood", "music", "e"), Cmd("about", "text", "f", "g"))
            Dim tree As TreeView = form.Controls("TreeCommands")
            Assert.Equal({"neon, 3", "rainy_mood, 1", "about, 2"}, tree.Nodes.Cast(Of TreeNode).Select(Function(n) n.Text))
            Assert.NotEqual(Color.DarkGray, tree.Nodes(0).ForeColor)
            Assert.Equal(Color.DarkGray, tree.Nodes(1).ForeColor)
            Assert.Equal(Color.DarkGray, tree.Nodes(2).ForeColor)
            Assert.Equal("Embed commands: 1     Gifs   : 3", form.Controls("LblEmbeds").Text)
            Assert.Equal("Music commands: 1      Videos : 1", form.Controls("LblVideos").Text)
        End Using
    End Sub

    <Fact>
    Public Sub ClickingEmbedCommandShowsItsGifs()
        ' The missing address names a file that is never written, and its picture is expected to
        ' get a 100 by 100 image instead.
        Dim pink = GifAddress("pink.gif"), cyan = GifAddress("cyan.gif"), missing = pink.Replace("pink", "missing")
        Using form = ShowForm(Cmd("neon", "embed", pink, cyan, missing), Cmd("vhs", "embed", cyan, pink), Cmd("about", "text", pink), Cmd("long", "embed", Enumerable.Repeat(cyan, 11).ToArray()))
            Dim panel As FlowLayoutPanel = form.Controls("FlowGifPanel")

            ClickNode(form, 0)
            Assert.Equal("neon | neon desc", form.Text)
            Dim pictures = panel.Controls.Cast(Of PictureBox).ToArray()
            ' Each picture's text is the command name, the address and its index, joined by bars.
            Assert.Equal({"neon|" + pink + "|0", "neon|" + cyan + "|1", "neon|" + missing + "|2"}, pictures.Select(Function(p) p.Text))
            Assert.Equal(New Size(10, 10), pictures(1).Image.Size)
            Assert.Equal(New Size(100, 100), pictures(2).Image.Size)
            ' Each picture adds 106 to the panel width, so three give 318 and two give 212.
            Assert.Equal(318, panel.Width)
            Dim width = form.Width

            ' A second command replaces the pictures, and the form grows only by the new width.
            ClickNode(form, 1)
            Assert.Equal({"vhs", "vhs"}, panel.Controls.Cast(Of Control).Select(Function(p) p.Text.Split("|"c)(0)))
            ' Going from three pictures to two shrinks the form by 318 - 212 = 106.
            Assert.Equal(width - 318 + 212, form.Width)

            ' A non-embed command leaves the panel as it was.
            ClickNode(form, 2)
            Assert.Equal("vhs | vhs desc", form.Text)
            Assert.Equal(2, panel.Controls.Count)
            Assert.Equal(212, panel.Width)

            ' Ten or more cap the width at one row; the eleventh starts the second row.
            ClickNode(form, 3)
            ' Ten pictures fill a row, 10 × 106 = 1060, and the eleventh does not widen it.
            Assert.Equal(1060, panel.Width)
            Assert.Equal(11, panel.Controls.Count)
            Assert.EndsWith("|10", panel.Controls(10).Text)
        End Using
    End Sub

    <Fact>
    Public Sub ClickingGifShowsItsAddress()
        Dim pink = GifAddress("pink.gif")
        Using form = ShowForm(Cmd("neon", "embed", pink, pink))
            ClickNode(form, 0)
            Raise(form.Controls("FlowGifPanel").Controls(1), "OnClick", EventArgs.Empty)
            ' The address window is taken to be the most recently opened form.
            Dim window = Application.OpenForms(Application.OpenForms.Count - 1)
            ' Its title is the command name and the clicked picture's index.
            Assert.Equal("neon 1", window.Text)
            Assert.Equal(pink, window.Controls.OfType(Of TextBox).Single().Text)
            ' The window is closed here because the Using block disposes only the main form.
            window.Close()
        End Using
    End Sub

End Class
