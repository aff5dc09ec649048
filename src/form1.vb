''' <summary>
''' Builds a picture browser from an XML file. At load, each title element becomes a child of a
''' single root node, and each file-name element's text is appended to a list. Both lists keep
''' document order, so the Nth title is paired with the Nth file name. Selecting a child loads that
''' image from the data folder into the picture box.
''' </summary>
Public Class Form1

#Region " Windows フォーム デザイナで生成されたコード "

    Public Sub New()
        MyBase.New()

        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        'InitializeComponent() 呼び出しの後で初期化します。

    End Sub

#End Region

#Region " アプリケーションのエントリ ポイント"

    ' MAIN ルーチンがクラス内になければなりません。
    ' ルーチンが含まれているクラスをスタートアップ オブジェクトとして設定します。

    Public Shared Sub Main()
        ' Runs the message loop until this form closes.
        System.Windows.Forms.Application.Run(New Form1)
    End Sub

#End Region
    Dim selectKind As String
    Dim xReader As System.Xml.XmlTextReader = Nothing
    ''' <summary>
    ''' Holds image file names in the order they were read. An entry's index matches the Index of
    ''' the title node that shows it.
    ''' </summary>
    Dim imageFile As System.Collections.ArrayList


    Private Sub Form1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized

        '"\Program Files\data\SymbolImage.xml"は表示する画像ファイル名と見出しが
        'セットになっているxmlファイルです。
        'xmlリーダーをかけておきます。
        Me.xReader = New System.Xml.XmlTextReader("\Program Files\data\SymbolImage.xml")

        '画像ファイル名を読み込めるようにArrayListを作っておきます
        Me.imageFile = New System.Collections.ArrayList

        'TreeView内の書き換えを一時停止
        Me.TreeView1.BeginUpdate()

        'TreeViewの枠だけ先に作ります
        'TreeView1の中身を一掃
        Me.TreeView1.Nodes.Clear()
        'TreeViewの見出しを作ります
        Me.TreeView1.Nodes.Add(New System.Windows.Forms.TreeNode("タイトル"))

        ' IsStartElement moves past whitespace to the next element before checking its name.
        ' ReadString then consumes that element's text, so the loop continues from the reader's
        ' new position.
        While Me.xReader.Read()
            '<ファイル名>から</ファイル名>までが画像ファイル名なのでImageFile.ArrayListに加えます
            If Me.xReader.IsStartElement("ファイル名") = True Then
                '見出しと表示する画像がセットになっていますので、加えた順番で見出しと対応します
                'なお、ここの.add(Me.xReader.ReadString())で[ファイル名]から[/ファイル名]
                'までの文字列を読み込んでくれます
                Me.imageFile.Add(Me.xReader.ReadString)
            End If

            '<タイトル>から</タイトル>までが画像見出しなので、まずTreeNodeに加えます
            If Me.xReader.IsStartElement("タイトル") = True Then
                ' Titles are added only under the root. For example, the third title gets Index 2
                ' and so opens imageFile(2).
                Me.TreeView1.Nodes(0).Nodes.Add( _
                New System.Windows.Forms.TreeNode(Me.xReader.ReadString()))
                'TreeView1の0番目のノード（つまり[タイトル]のノード）にさらにノードを加えてます
            End If
        End While

        'xmlファイルを閉じて
        Me.xReader.Close()

        'TreeView1内の書き換えの一時停止を解除
        Me.TreeView1.EndUpdate()
    End Sub

    '画像ファイル表示用
    Private Sub TreeView1_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeView1.AfterSelect
        '見出しをクリックしたときにPictureBoxの内容を変えないため、見出しが選択されたら
        '元の画像を表示し続けるようにします
        If Me.TreeView1.SelectedNode.Text <> "タイトル" Then
            '選択された画像ファイルをPictureBoXに表示します
            Dim imageInPicBox As System.Drawing.Image = New System.Drawing.Bitmap(System.IO.Path.GetFullPath("\Program Files\data\" & _
            CType(Me.imageFile.Item(Me.TreeView1.SelectedNode.Index), String)))
            'これでPictureBoxに表示するイメージができました

            Dim shownImage As System.Drawing.Image = Me.PictureBox1.Image
            ' The old image is disposed only after the box holds the new one, so the box never
            ' shows a disposed image.
            Me.PictureBox1.Image = imageInPicBox
            'PictureBoxに画像を設定できました
            ' The picture it replaces keeps its file open until disposed.
            If Not shownImage Is Nothing Then shownImage.Dispose()
        End If
    End Sub
End Class
