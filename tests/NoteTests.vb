Imports NUnit.Framework

Partial Public Class TipNoteTests
    ''' <summary>
    ''' The dialogs are preset and answered OK, so each handler must apply the dialog's value to the
    ''' selected text; the alignment items are clicked in an order where each result differs from
    ''' the one before.
    ''' </summary>
    <Test>
    Public Sub NoteFormatting_AppliesTheDialogsChoicesAndTheAlignment()
        StartMain()
        m_frm.rtxtNote.Text = "서식 글"
        m_frm.rtxtNote.SelectAll()
        m_frm.FontDialog1.Font = New Font(FontFamily.GenericSerif, 20)
        Answer("DialogForm", Sub(f) Press(f, "OK"))
        m_frm.FontToolStripMenuItem.PerformClick()
        Assert.That(m_frm.rtxtNote.SelectionFont.Size, [Is].EqualTo(20))

        ' One ColorDialog1 serves both colour items, so it is set again before each of them.
        m_frm.ColorDialog1.Color = Color.Blue
        Answer("DialogForm", Sub(f) Press(f, "OK"))
        m_frm.SelectionBackColorToolStripMenuItem.PerformClick()
        Assert.That(m_frm.rtxtNote.SelectionBackColor.ToArgb(), [Is].EqualTo(Color.Blue.ToArgb()))

        m_frm.ColorDialog1.Color = Color.Red
        Answer("DialogForm", Sub(f) Press(f, "OK"))
        m_frm.ForeColorToolStripMenuItem.PerformClick()
        Assert.That(m_frm.rtxtNote.SelectionColor.ToArgb(), [Is].EqualTo(Color.Red.ToArgb()))

        m_frm.CenterToolStripMenuItem.PerformClick()
        Assert.That(m_frm.rtxtNote.SelectionAlignment, [Is].EqualTo(HorizontalAlignment.Center))
        m_frm.RightToolStripMenuItem.PerformClick()
        Assert.That(m_frm.rtxtNote.SelectionAlignment, [Is].EqualTo(HorizontalAlignment.Right))
        m_frm.LeftToolStripMenuItem.PerformClick()
        Assert.That(m_frm.rtxtNote.SelectionAlignment, [Is].EqualTo(HorizontalAlignment.Left))
    End Sub

    ''' <summary>
    ''' Worked trace: copying "on" and pasting at the end gives "one twoon"; cutting "one" leaves "
    ''' twoon" with the caret at 0, and pasting there restores "one twoon".
    ''' </summary>
    <Test>
    Public Sub CopyCutPasteAndSelectAll_WorkOnTheNote()
        StartMain()
        ' ASCII text: Mono's clipboard garbles other text, and its paste ends with a line break.
        m_frm.rtxtNote.Text = "one two"
        m_frm.rtxtNote.Select(0, 2)
        m_frm.CopyToolStripMenuItem.PerformClick()
        m_frm.rtxtNote.Select(m_frm.rtxtNote.TextLength, 0)
        m_frm.PasteToolStripMenuItem.PerformClick()
        Assert.That(m_frm.rtxtNote.Text.TrimEnd(), [Is].EqualTo("one twoon"))

        m_frm.rtxtNote.Select(0, 3)
        m_frm.CutToolStripMenuItem.PerformClick()
        Assert.That(m_frm.rtxtNote.Text.TrimEnd(), [Is].EqualTo(" twoon"))
        m_frm.PasteToolStripMenuItem.PerformClick()
        Assert.That(m_frm.rtxtNote.Text.TrimEnd(), [Is].EqualTo("one twoon"))

        m_frm.SelectAllToolStripMenuItem.PerformClick()
        Assert.That(m_frm.rtxtNote.SelectionLength, [Is].EqualTo(m_frm.rtxtNote.TextLength))
    End Sub

    ''' <summary>
    ''' The input box is answered three times, in order: 찾을 is in the note, 없는 말 is not, and the
    ''' third answer is empty.
    ''' </summary>
    <Test>
    Public Sub FindInNote_SaysWhenTheTextIsMissing_AndEmptyInputDoesNothing()
        StartMain()
        m_frm.rtxtNote.Text = "첫 줄에 찾을 말"
        ' Each call queues an answer for an input Form that puts the search text in its first
        ' TextBox and presses OK.
        Dim find As Action(Of String) = Sub(strFind) Answer("Form", Sub(f)
                                                                       f.Controls.OfType(Of TextBox).First().Text = strFind
                                                                       Press(f, "OK")
                                                                   End Sub)
        find("찾을")
        find("없는 말")
        ' Queued between the second and third searches for the not-found message, the only box
        ' titled TipNote in the expected list.
        Answer("MessageBoxForm", DialogResult.OK)
        find("")

        m_frm.FindToolStripMenuItem.PerformClick()
        m_frm.FindToolStripMenuItem.PerformClick()
        m_frm.FindToolStripMenuItem.PerformClick()

        ' Found: no message; not found: a message; empty: nothing.
        Assert.That(m_dialogs, [Is].EqualTo({"로그인", "ICD", "ICD", "TipNote", "ICD"}))
    End Sub

    ''' <summary>
    ''' An 8×6 bitmap is written to the temp folder and picked through the Open dialog; its size is
    ''' then checked on the form's private img field, and the clipboard must hold an image, which
    ''' shows the paste went through it.
    ''' </summary>
    <Test>
    Public Sub AddImage_PastesThePictureAtTheCaret()
        StartMain()
        Dim strImage As String = IO.Path.Combine(IO.Path.GetTempPath(), "tipnote-test.bmp")
        Using bmp As New Bitmap(8, 6)
            bmp.Save(strImage, Imaging.ImageFormat.Bmp)
        End Using
        m_frm.OpenFileDialog1.FileName = strImage
        Answer("DialogForm", Sub(f) Press(f, "Open"))
        m_frm.AddImageToolStripMenuItem.PerformClick()

        ' Mono's RichTextBox keeps a pasted picture out of Text and Rtf, so the image is checked
        ' on its way in.
        Dim img As Image = m_frm.GetType().GetField("img", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(m_frm)
        Assert.That(img.Size, [Is].EqualTo(New Size(8, 6)))
        Assert.That(Clipboard.ContainsImage())
    End Sub

    ''' <summary>
    ''' New on tip 1, which has a stored note, must leave the note empty; Change File then loads the
    ''' note from an RTF file on disk.
    ''' </summary>
    <Test>
    Public Sub NewAndChangeTipFile_StartTheNoteFromBlankOrFromAnRtfOnDisk()
        StartMain()
        m_frm.treeContents.SelectedNode = TipNode("1")
        m_frm.NewToolStripMenuItem.PerformClick()
        Assert.That(m_frm.rtxtNote.Text.Trim(), [Is].Empty)

        Dim strFile As String = IO.Path.Combine(IO.Path.GetTempPath(), "tipnote-test.rtf")
        ' A minimal RTF document whose only text is From disk.
        IO.File.WriteAllText(strFile, "{\rtf1\ansi From disk\par}")
        m_frm.OpenFileDialog1.FileName = strFile
        Answer("DialogForm", Sub(f) Press(f, "Open"))
        m_frm.ChangeFileToolStripMenuItem.PerformClick()
        Assert.That(m_frm.rtxtNote.Text, Does.Contain("From disk"))
    End Sub
End Class
