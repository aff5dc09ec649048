''' <summary>
''' Shows Form1 over the shipped data in "\Program Files\data\" and works its tree as a user would.
''' </summary>
Public Class Form1Tests

    Private Shared ReadOnly Captions As String() = {"赤い四角", "青い四角", "緑の四角"}

    Private Shared Function ShowForm1() As pocket2.Form1
        Dim form As New pocket2.Form1
        form.Show()
        Return form
    End Function

    Private Shared Function Tree(ByVal form As pocket2.Form1) As System.Windows.Forms.TreeView
        Return form.Controls.OfType(Of System.Windows.Forms.TreeView)().Single()
    End Function

    Private Shared Function Picture(ByVal form As pocket2.Form1) As System.Windows.Forms.PictureBox
        Return form.Controls.OfType(Of System.Windows.Forms.PictureBox)().Single()
    End Function

    <Xunit.Fact>
    Public Sub StartListsEachCaptionUnderTheHeadingInFileOrder()
        Using form As pocket2.Form1 = ShowForm1()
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
            Xunit.Assert.Equal(New System.Drawing.Size(40, 30), Picture(form).Image.Size)
            Tree(form).SelectedNode = heading.Nodes(1)
            Xunit.Assert.Equal(New System.Drawing.Size(60, 50), Picture(form).Image.Size)
        End Using
    End Sub

    <Xunit.Fact>
    Public Sub SelectingTheHeadingKeepsThePictureShown()
        Using form As pocket2.Form1 = ShowForm1()
            Dim heading As System.Windows.Forms.TreeNode = Tree(form).Nodes(0)
            Tree(form).SelectedNode = heading.Nodes(2)
            Dim shown As System.Drawing.Image = Picture(form).Image
            Tree(form).SelectedNode = heading
            Xunit.Assert.Same(shown, Picture(form).Image)
        End Using
    End Sub

End Class
