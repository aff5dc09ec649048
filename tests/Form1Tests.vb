''' <summary>
''' Shows Form1 over the shipped data in "\Program Files\data\" and works its tree as a user would.
''' </summary>
Public Class Form1Tests

    ''' <summary>
    ''' Expected child captions in the order the data file lists them; the first test compares the
    ''' whole sequence, so both count and order matter.
    ''' </summary>
    Private Shared ReadOnly Captions As String() = {"赤い四角", "青い四角", "緑の四角"}
    Private Const DataFile As String = "\Program Files\data\SymbolImage.xml"

    Private Shared Function ShowForm1() As pocket2.Form1
        Dim form As New pocket2.Form1
        ' Show makes the form visible and raises its Load event before returning, so the tree is
        ' read only after the form has loaded.
        form.Show()
        Return form
    End Function

    Private Shared Function Tree(ByVal form As pocket2.Form1) As System.Windows.Forms.TreeView
        ' Single looks only at the form's direct controls and throws unless there is exactly one
        ' TreeView there; Picture below does the same for a PictureBox.
        Return form.Controls.OfType(Of System.Windows.Forms.TreeView)().Single()
    End Function

    Private Shared Function Picture(ByVal form As pocket2.Form1) As System.Windows.Forms.PictureBox
        Return form.Controls.OfType(Of System.Windows.Forms.PictureBox)().Single()
    End Function

    <Xunit.Fact>
    Public Sub StartListsEachCaptionUnderTheHeadingInFileOrder()
        Using form As pocket2.Form1 = ShowForm1()
            ' Assert.Single fails unless there is exactly one root node, and returns that node.
            Dim heading As System.Windows.Forms.TreeNode = Xunit.Assert.Single(Tree(form).Nodes.Cast(Of System.Windows.Forms.TreeNode)())
            Xunit.Assert.Equal("タイトル", heading.Text)
            Xunit.Assert.Equal(Captions, heading.Nodes.Cast(Of System.Windows.Forms.TreeNode)().Select(Function(n) n.Text))
        End Using
    End Sub

    <Xunit.Fact>
    Public Sub SelectingACaptionShowsThePictureAtItsPosition()
        Using form As pocket2.Form1 = ShowForm1()
            Dim heading As System.Windows.Forms.TreeNode = Tree(form).Nodes(0)
            Tree(form).SelectedNode = heading.Nodes(0)
            ' Picture sizes are per file, e.g. 40 by 30 for the first caption and 60 by 50 for the
            ' second.
            Xunit.Assert.Equal(New System.Drawing.Size(40, 30), Picture(form).Image.Size)
            Tree(form).SelectedNode = heading.Nodes(1)
            Xunit.Assert.Equal(New System.Drawing.Size(60, 50), Picture(form).Image.Size)
        End Using
        ' Each file name and caption follows the one before it with nothing between them.
        Dim shipped As String = System.IO.File.ReadAllText(DataFile)
        ' Rewrites the shared data file with two pairs, so the second caption must still map to
        ' the second file's 60 by 50 picture.
        System.IO.File.WriteAllText(DataFile, "<画像一覧><ファイル名>red.bmp</ファイル名><タイトル>赤い四角</タイトル><ファイル名>blue.bmp</ファイル名><タイトル>青い四角</タイトル></画像一覧>")
        ' The Finally restores the shipped text even when the assertion fails, so the other tests
        ' read unchanged data.
        Try
            Using form As pocket2.Form1 = ShowForm1()
                Tree(form).SelectedNode = Tree(form).Nodes(0).Nodes(1)
                Xunit.Assert.Equal(New System.Drawing.Size(60, 50), Picture(form).Image.Size)
            End Using
        Finally
            System.IO.File.WriteAllText(DataFile, shipped)
        End Try
    End Sub

    <Xunit.Fact>
    Public Sub SelectingTheHeadingKeepsThePictureShown()
        Using form As pocket2.Form1 = ShowForm1()
            Dim heading As System.Windows.Forms.TreeNode = Tree(form).Nodes(0)
            Tree(form).SelectedNode = heading.Nodes(2)
            Dim shown As System.Drawing.Image = Picture(form).Image
            Tree(form).SelectedNode = heading
            ' Assert.Same checks reference identity, so selecting the heading must leave the same
            ' Image object in place.
            Xunit.Assert.Same(shown, Picture(form).Image)
        End Using
    End Sub

End Class
