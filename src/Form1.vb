' Reads slash command definitions from commands.json at startup, lists every command except "test"
' in a tree, and shows embed and music totals in two labels. Nodes and SlashCommands entries are
' added together in the same order, so a node's index finds its command. Clicking an embed command
' refills the gif panel with 100-pixel pictures downloaded through one shared WebClient. Each
' picture keeps the name, URL and position in its Text, which a click splits apart to show the URL
' in a small window.
Imports System.IO
Imports System.Net
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq

Public Class Form1

    ''' <summary>
    ''' These UShort counters reach 65535 at most. With VB's default overflow checking, a larger gif
    ''' or video sum raises an OverflowException.
    ''' </summary>
    Dim EmbedCommands As UShort = 0
    Dim MusicCommands As UShort = 0
    Dim TotalGifs As UShort = 0
    Dim TotalVids As UShort = 0

    ''' <summary>
    ''' Must stay in the same order as the tree's root nodes, because TreeCommands_NodeMouseClick
    ''' indexes this list by node position.
    ''' </summary>
    Public SlashCommands As New List(Of SlashCommand)
    Public JsonCommands As JObject

    Private Sub MainScreen_Load(sender As Object, e As EventArgs) Handles Me.Load

        Dim json As String

        json = My.Computer.FileSystem.ReadAllText("commands.json")
        ' With no target type, a JSON object comes back as a JObject. Each of its property values
        ' is parsed again below as one SlashCommand.
        JsonCommands = JsonConvert.DeserializeObject(json)

        LblEmbeds.Text = 0
        LblVideos.Text = 0
        For Each command In JsonCommands
            Dim slashCommand = JsonConvert.DeserializeObject(Of SlashCommand)(command.Value.ToString())
            ' Skipping "test" in both the list and the tree keeps their indexes aligned.
            If slashCommand.name <> "test" Then
                Dim node As New TreeNode()
                node.Name = slashCommand.name
                ' For example, a command with three URLs is shown as "rainy_mood, 3".
                node.Text = slashCommand.name + ", " + slashCommand.data.Length.ToString

                If slashCommand.type = "embed" Then
                    EmbedCommands += 1
                    TotalGifs += slashCommand.data.Length
                Else
                    node.ForeColor = Color.DarkGray
                    ' Every non-embed command is greyed out, but only these four names count
                    ' toward the music totals.
                    If slashCommand.name = "explore_galaxies" Or slashCommand.name = "shifting_dreams" Or slashCommand.name = "rainy_mood" Or slashCommand.name = "tassoni" Then
                        MusicCommands += 1
                        TotalVids += slashCommand.data.Length
                    End If
                End If
                SlashCommands.Add(slashCommand)
                TreeCommands.Nodes.Add(node)
            End If
        Next
        LblEmbeds.Text = "Embed commands: " + EmbedCommands.ToString + "     Gifs   : " + TotalGifs.ToString
        LblVideos.Text = "Music commands: " + MusicCommands.ToString + "      Videos : " + TotalVids.ToString

    End Sub


    Private Sub TreeCommands_NodeMouseClick(sender As Object, e As TreeNodeMouseClickEventArgs) Handles TreeCommands.NodeMouseClick
        ParseAndShowCommandGifs(SlashCommands(e.Node.Index))
    End Sub

    Private Sub MainScreen_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.F5 Then Application.Restart()
    End Sub

    Dim wc As New WebClient
    Dim bytes As Byte()
    Dim ms As System.IO.MemoryStream
    Dim image As System.Drawing.Image
    Public Sub ParseAndShowCommandGifs(ByRef command As SlashCommand)

        ' Clicking a non-embed command leaves the panel, the width and the title unchanged.
        If command.type <> "embed" Then Exit Sub
        ' Clear() alone leaves the old pictures and their images undisposed.
        For i = FlowGifPanel.Controls.Count - 1 To 0 Step -1
            Dim old As PictureBox = FlowGifPanel.Controls(i)
            old.Image.Dispose()
            old.Dispose()
        Next
        FlowGifPanel.Controls.Clear()

        If ms IsNot Nothing Then
            ms.Close()
            ms.Dispose()
        End If

        If bytes IsNot Nothing Then
            bytes = Nothing
        End If

        ' Removing the old panel width first means the form grows or shrinks only by the
        ' difference between the old and new widths.
        Me.Width -= FlowGifPanel.Width
        FlowGifPanel.Width = 0



        Me.Text = command.name + " | " + command.desc

        Dim row As Integer = 0
        Dim column As Integer = 0

        ' Each column takes 106 pixels, so three URLs give 3*100 + 6*3 = 318. Ten or more URLs are
        ' capped at 1060, which is ten columns.
        If command.data.Length >= 10 Then
            FlowGifPanel.Width = 1060
        Else
            FlowGifPanel.Width = (command.data.Length * 100) + (6 * command.data.Length)
        End If
        Me.Width += FlowGifPanel.Width
        For Each gif In command.data
            Try
                ' Any failure here, such as a bad URL or data that is not an image, falls back to
                ' the Lanrenex resource. The download blocks the UI thread.
                bytes = wc.DownloadData(gif)
                ms = New System.IO.MemoryStream(bytes)
                ' The stream is left open because an image made by FromStream reads from it for
                ' its whole lifetime.
                image = System.Drawing.Image.FromStream(ms)
            Catch ex As Exception
                image = My.Resources.Lanrenex
            End Try

            Dim point As Point = New Point
            point.X = column * 100
            point.Y = row * 100

            Dim gifBox As New PictureBox
            gifBox.Location = point
            gifBox.Height = 100
            gifBox.Width = 100
            gifBox.SizeMode = PictureBoxSizeMode.StretchImage
            gifBox.Image = image
            ' The index is 10*row+column, so row 1, column 2 gives 12. pbClick splits on "|".
            gifBox.Text = command.name + "|" + gif + "|" + (10 * row + column).ToString
            With gifBox
                AddHandler .Click, AddressOf pbClick
            End With

            FlowGifPanel.Controls.Add(gifBox)

            ' The column wraps after 9, giving ten pictures per row.
            If column >= 9 Then
                row += 1
                column = 0
            Else
                column += 1
            End If

        Next

    End Sub

    Private Sub pbClick(sender As Object, e As EventArgs)
        Dim gifBox As PictureBox = sender
        Dim parts = gifBox.Text.Split("|"c)

        Dim fm As New Form
        fm.Text = parts(0) + " " + parts(2)
        fm.Height = 70
        fm.Width = 400
        fm.Icon = My.Resources.favicon

        Dim tb As New TextBox
        tb.Text = parts(1)
        tb.Location = New Point() With {.X = 10, .Y = 10}
        tb.Width = 362
        tb.Multiline = True
        tb.TextAlign = HorizontalAlignment.Center
        fm.Controls.Add(tb)
        ' The window is modeless, so each click opens another one.
        fm.Show()
    End Sub

    ''' <summary>
    ''' Json.NET fills these properties from each command's JSON value. data holds the image URLs.
    ''' </summary>
    Public Class SlashCommand
        Public Property name As String
        Public Property desc As String
        Public Property type As String
        Public Property data As String()
    End Class


End Class
