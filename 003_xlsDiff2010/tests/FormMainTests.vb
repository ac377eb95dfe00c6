Imports System.IO
Imports System.Reflection
Imports Xunit

''' <summary>
''' formMain as the program opens it, driven through its own handlers on workbooks made here;
''' the copies go to the Desktop folder of a HOME made for each test.
''' </summary>
Public Class FormMainTests
    Implements IDisposable

    ''' <summary>
    ''' HOME as it was before the test, so that Dispose can put it back.
    ''' </summary>
    Private ReadOnly home As String = Environment.GetEnvironmentVariable("HOME")
    ''' <summary>
    ''' A new folder for each test instance, so tests never share input books or copies.
    ''' </summary>
    Private ReadOnly folder As String = Path.Combine(Path.GetTempPath(), "xlsDiff2010-" & Guid.NewGuid().ToString("N"))
    Private ReadOnly a As String = Path.Combine(folder, "in", "a.xls")
    Private ReadOnly b As String = Path.Combine(folder, "in", "b.xls")
    Private main As formMain

    Public Sub New()
        Directory.CreateDirectory(Path.Combine(folder, "in"))
        ' With HOME pointed at the test folder, the copies land in folder\Desktop, which is where
        ' Copy looks for them.
        Environment.SetEnvironmentVariable("HOME", folder)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The form is let go before the folder is deleted, and HOME is restored even when no form
        ' was opened.
        If main IsNot Nothing Then main.Dispose()
        Environment.SetEnvironmentVariable("HOME", home)
        Directory.Delete(folder, True)
    End Sub

    Private Function Copy(ByVal number As Integer, ByVal source As String) As String
        ' For example, number 2 with b gives folder\Desktop\xlsdiff2_b.xls.
        Return Path.Combine(folder, "Desktop", "xlsdiff" & number & "_" & Path.GetFileName(source))
    End Function

    ''' <summary>The default instance that My.Application opens as its main form.</summary>
    Private Sub OpenMain()
        ' Uses the My.Forms default instance, so the handlers and designer setup run just as they
        ' do when the program starts.
        main = Global.xlsDiff2010.My.MyProject.Forms.formMain
        main.Show()
    End Sub

    Private Sub Drop(ByVal box As TextBox, ByVal file As String)
        Drop(box, New DataObject(DataFormats.FileDrop, New String() {file}))
    End Sub

    Private Sub Drop(ByVal box As TextBox, ByVal data As DataObject)
        ' OnDragDrop is protected on Control, so reflection raises the box's DragDrop event with
        ' no real drag; Copy is given as both the allowed and the chosen effect.
        Dim onDragDrop As MethodInfo = GetType(Control).GetMethod("OnDragDrop", BindingFlags.NonPublic Or BindingFlags.Instance)
        onDragDrop.Invoke(box, New Object() {New DragEventArgs(data, 0, 0, 0, DragDropEffects.Copy, DragDropEffects.Copy)})
    End Sub

    Private Function Items(ByVal index As Short) As String()
        Return main.Combo1(index).Items.Cast(Of String)().ToArray()
    End Function

    ''' <summary>The books that formMain's Xls1 still holds open.</summary>
    Private Function OpenBooks() As Integer
        ' Reads the private books dictionary of Xls1; 0 means every book opened with OpenBookEx
        ' has been closed again.
        Return GetType(ExcelCreator.XlsCreator).GetField("books", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(main.Xls1).Count
    End Function

    <Fact>
    Public Sub TheMainWindowOpensWithItsIconAndBothSheetListsAtTheirPlaceholder()
        OpenMain()

        Assert.Equal("xlsDiff2010 Version1.00", main.Text)
        Assert.Equal(16, main.Icon.Width)
        For index As Short = 0 To 1
            Assert.Equal(0, main.Combo1(index).SelectedIndex)
            ' Each list opens on its placeholder item at index 0.
            Assert.Equal("ｼｰﾄ名", main.Combo1(index).Text)
        Next
        Assert.Equal("Difference !", main.Command1(3).Text)
    End Sub

    <Fact>
    Public Sub ADroppedXlsFileListsItsSheetsAndAnyOtherFileIsRefused()
        MakeBook(a, "First=1", "Second=2")
        File.WriteAllText(Path.Combine(folder, "in", "note.txt"), "")
        OpenMain()

        Drop(main.Text2, a)
        Assert.Equal(a, main.Text2.Text)
        ' The placeholder comes first, then the sheet names in book order, and the selection moves
        ' to the first sheet.
        Assert.Equal({"ｼｰﾄ名を選択してください", "First", "Second"}, Items(1))
        Assert.Equal("First", main.Combo1(1).Text)

        Using dialogs As New Dialogs(Dialogs.Press(DialogResult.OK))
            Drop(main.Text2, Path.Combine(folder, "in", "note.txt"))
            Assert.Equal({"EXCELﾌｧｲﾙではありません"}, dialogs.Messages)
        End Using
        Using dialogs As New Dialogs(Dialogs.Press(DialogResult.OK))
            ' Text data rather than a FileDrop brings up no message box, and the box and its list
            ' keep what the earlier drop put there.
            Drop(main.Text2, New DataObject(DataFormats.Text, b))
            Assert.Empty(dialogs.Messages)
        End Using
        Assert.Equal(a, main.Text2.Text)
        Assert.Equal(3, Items(1).Length)
    End Sub

    <Fact>
    Public Sub ComparingTheChosenSheetsMarksTheDifferingCellsInBothCopies()
        ' In Data, a holds x, 2 and a yellow 3; b holds 4, 5 and 3, and it adds extra at column 2,
        ' row 2, where a has no cell.
        MakeBook(a, "Sheet1=1", "Data=1,x;2,y;*3,z")
        MakeBook(b, "Sheet1=1", "Data=1,4;5,y;*3,z,extra")
        OpenMain()
        Drop(main.Text1, a)
        Drop(main.Text2, b)
        ' Index 2 is Data, after the placeholder at 0 and Sheet1 at 1.
        main.Combo1(0).SelectedIndex = 2
        main.Combo1(1).SelectedIndex = 2

        ' One answer for the message about where the copies went and one for the question asked
        ' once differences are found.
        Using dialogs As New Dialogs(Dialogs.Press(DialogResult.OK), Dialogs.Press(DialogResult.OK))
            main.Command1(3).PerformClick()
            Assert.Equal(2, dialogs.Messages.Count)
            Assert.Contains("●ﾃﾞｽｸﾄｯﾌﾟ\xlsdiff1_(ﾌｧｲﾙ名)", dialogs.Messages(0))
            Assert.Equal("ｼｰﾄ内容に差異が見つかりました、ﾁｪｯｸ済みのExcelﾌｧｲﾙをｵｰﾌﾟﾝしますか", dialogs.Messages(1))
        End Using
        Assert.Equal("... Completed", main.ToolStripStatusLabel1.Text)
        Assert.Equal("Difference !", main.Command1(3).Text)

        For number As Integer = 1 To 2
            Dim copy = ReadBook(Me.Copy(number, If(number = 1, a, b)))
            ' Only the differing sheet is renamed with diff_, and it becomes the sheet each copy
            ' opens at.
            Assert.Equal({"Sheet1", "diff_Data"}, SheetNames(copy))
            ' Differences are at 1,0 (x against 4), 0,1 (2 against 5) and 2,2 (a missing cell
            ' against extra); the yellow that the copy of a had at 0,2 is cleared.
            Assert.Equal({"1,0", "0,1", "2,2"}, YellowCells(copy.GetSheetAt(1)))
            Assert.Equal(1, copy.ActiveSheetIndex)
        Next
        ' The input book itself is left as MakeBook wrote it.
        Assert.Equal({"0,2"}, YellowCells(ReadBook(a).GetSheetAt(1)))
    End Sub

    <Fact>
    Public Sub TheChecksBeforeAComparisonStopIt()
        ' "Empty=" makes a sheet with no rows.
        MakeBook(a, "Data=1", "Empty=")
        MakeBook(b, "Data=1", "Empty=")
        OpenMain()

        Using dialogs As New Dialogs(Dialogs.Press(DialogResult.OK))
            ' With no files dropped yet, the click stops at the first check.
            main.Command1(3).PerformClick()
            Assert.Equal({"Excelﾌｧｲﾙを指定してください"}, dialogs.Messages)
        End Using

        Drop(main.Text1, a)
        Drop(main.Text2, a)
        Using dialogs As New Dialogs(Dialogs.Press(DialogResult.OK))
            main.Command1(3).PerformClick()
            Assert.Equal({"同一Excelﾌｧｲﾙが指定されています"}, dialogs.Messages)
        End Using

        Drop(main.Text2, b)
        ' Data against Empty: the names differ, Cancel turns down the question, and no copy is
        ' written.
        main.Combo1(1).SelectedIndex = 2
        Using dialogs As New Dialogs(Dialogs.Press(DialogResult.Cancel))
            main.Command1(3).PerformClick()
            Assert.Equal({"ﾁｪｯｸ対象のｼｰﾄ名が異なりますがよろしいですか"}, dialogs.Messages)
        End Using
        Assert.False(File.Exists(Copy(1, a)))

        ' Both lists are on Empty now, so the comparison reaches the check for a sheet without
        ' data.
        main.Combo1(0).SelectedIndex = 2
        Using dialogs As New Dialogs(Dialogs.Press(DialogResult.OK), Dialogs.Press(DialogResult.OK))
            main.Command1(3).PerformClick()
            Assert.Equal("Excelその1の指定ｼｰﾄにはﾃﾞｰﾀがありません", dialogs.Messages(1))
        End Using
        ' A comparison stopped by a check still closes every book it opened.
        Assert.Equal(0, OpenBooks())
    End Sub

    <Fact>
    Public Sub ComparingEverySheetOfTheSameNameRenamesOnlyTheSheetsThatDiffer()
        ' Empty, S1 and S2 are in both books; only S2 differs, at column 0 in rows 0 and 1 (a
        ' against 1, b against c); Notes and Other have no match.
        MakeBook(a, "Empty=", "S1=1,2", "S2=a;b", "Notes=1")
        MakeBook(b, "S2=1;c", "S1=1,2", "Other=2", "Empty=")
        OpenMain()
        Drop(main.Text1, a)
        Drop(main.Text2, b)
        ' Option1(1) compares the sheets by name instead of the two chosen ones.
        main.Option1(1).Checked = True

        ' The third answer, Cancel, turns down the final question about opening the checked files.
        Using dialogs As New Dialogs(Dialogs.Press(DialogResult.OK), Dialogs.Press(DialogResult.OK), Dialogs.Press(DialogResult.Cancel))
            main.Command1(3).PerformClick()
            Assert.Equal("Excelその1の指定ｼｰﾄにはﾃﾞｰﾀがありません", dialogs.Messages(1))
            Assert.Equal("ﾌﾞｯｸ中のｼｰﾄ内容に差異が見つかりました、ﾁｪｯｸ済みのExcelﾌｧｲﾙをｵｰﾌﾟﾝしますか", dialogs.Messages(2))
        End Using

        Dim copy1 = ReadBook(Copy(1, a))
        Dim copy2 = ReadBook(Copy(2, b))
        Assert.Equal({"Empty", "S1", "diff_S2", "Notes"}, SheetNames(copy1))
        ' Each book keeps its own sheet order, so diff_S2 is third in one copy and first in the
        ' other.
        Assert.Equal({"diff_S2", "S1", "Other", "Empty"}, SheetNames(copy2))
        Assert.Equal({"", "", "0,0 0,1", ""}, Enumerable.Range(0, 4).Select(Function(i) String.Join(" ", YellowCells(copy1.GetSheetAt(i)))))
        Assert.Equal({"0,0 0,1", "", "", ""}, Enumerable.Range(0, 4).Select(Function(i) String.Join(" ", YellowCells(copy2.GetSheetAt(i)))))
    End Sub

    <Fact>
    Public Sub ClickingCancelStopsTheScan()
        ' A 100 by 100 sheet that differs only in its last row, so the scan lasts long enough for
        ' the clicker to step in.
        Dim row As String = String.Join(",", Enumerable.Range(1, 100))
        MakeBook(a, "Data=" & String.Join(";", Enumerable.Repeat(row, 100)))
        MakeBook(b, "Data=" & String.Join(";", Enumerable.Repeat(row, 99)) & ";0")
        OpenMain()
        Drop(main.Text1, a)
        Drop(main.Text2, b)
        ' Waits until the status label shows progress, then clicks the same button again, which by
        ' then reads Cancel.
        Dim clicker As New Timer With {.Interval = 1}
        AddHandler clicker.Tick, Sub()
                                     If main.ToolStripStatusLabel1.Text = "" Then Return
                                     clicker.Stop()
                                     Assert.Equal("Cancel", main.Command1(3).Text)
                                     main.Command1(3).PerformClick()
                                 End Sub

        Using dialogs As New Dialogs(Dialogs.Press(DialogResult.OK))
            clicker.Start()
            main.Command1(3).PerformClick()
            Assert.Single(dialogs.Messages)
        End Using
        ' The status keeps its last progress text instead of the completed text, and the button is
        ' reset.
        Assert.StartsWith("Checking ... ", main.ToolStripStatusLabel1.Text)
        Assert.Equal("Difference !", main.Command1(3).Text)
        ' A cancelled scan renames nothing in the copy.
        Assert.Equal({"Data"}, SheetNames(ReadBook(Copy(1, a))))
        Assert.Equal(0, OpenBooks())
    End Sub

    <Fact>
    Public Sub TheBrowseButtonLoadsTheChosenBookAndCancelChangesNothing()
        MakeBook(a, "First=1")
        MakeBook(b, "Other=1")
        OpenMain()
        Drop(main.Text1, a)
        Dim dialog As Object = main.CommonDialog1Open
        ' Reads a private field of FileDialog by name from the form's open dialog.
        Dim field = Function(name As String) GetType(FileDialog).GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(dialog)

        ' Cancelling the browse leaves the box and its sheet list as they were.
        Using dialogs As New Dialogs(Dialogs.Press(DialogResult.Cancel))
            main.Command1(0).PerformClick()
        End Using
        Assert.Equal(a, main.Text1.Text)
        Assert.Equal({"ｼｰﾄ名を選択してください", "First"}, Items(0))

        ' The answer types b's path into the dialog and presses its open button.
        Using dialogs As New Dialogs(Sub(form)
                                         CType(field("fileNameComboBox"), ComboBox).Text = b
                                         CType(field("openSaveButton"), Button).PerformClick()
                                     End Sub)
            main.Command1(0).PerformClick()
        End Using
        Assert.Equal(b, main.Text1.Text)
        Assert.Equal({"ｼｰﾄ名を選択してください", "Other"}, Items(0))
    End Sub

End Class
