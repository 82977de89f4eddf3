''' <summary>
''' One test per job of FrmSaveType. Each test gets its own XDG_CONFIG_HOME, so EnvPath points
''' into a new temporary folder.
''' </summary>
Public Class FrmSaveTypeTests
    Implements IDisposable

    ''' <summary>
    ''' A random folder name under the temp path gives each test instance its own root, which
    ''' Dispose removes again.
    ''' </summary>
    Private ReadOnly Root As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
    Private ReadOnly Ini As String = Path.Combine(Root, "WorkPhotoMaker", "setup.ini")

    ' Version line, the 47 values (numbers, so W_Locate can take them), then two free-text blocks.
    Private ReadOnly Lines As String() = {"3.0.0"}.Concat(Enumerable.Range(1, 47).Select(Function(i) CStr(i))) _
        .Concat({"a", "b", "コメント終了サイン", "c", "コメント終了サイン"}).ToArray()

    Public Sub New()
        ' The variable is process-wide, so it must be set before any form opens for EnvPath to
        ' resolve under Root.
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", Root)
        Directory.CreateDirectory(Path.GetDirectoryName(Ini))
        File.WriteAllLines(Ini, Lines)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Directory.Delete(Root, True)
    End Sub

    ''' <summary>
    ''' The form reads DN and D_SaveType2 when it loads, so both are set before construction; Show,
    ''' not ShowDialog, keeps the form open without blocking so the test can drive its controls.
    ''' </summary>
    Private Shared Function Open(ByVal mode As String, ByVal saveType2 As Integer) As FrmSaveType
        DN = mode
        D_SaveType2 = saveType2
        Dim frm As New FrmSaveType
        frm.Show()
        Return frm
    End Function

    <Fact>
    Public Sub Load_LabelsFollowModeAndSaveType2Preselects()
        Using frm = Open(" 【工事写真モード】", 2)
            Assert.Equal("画像データを含めずに保存する（画像の保存先を記録します）", frm.rdbSave1.Text)
            Assert.Equal("画像データを含めて保存する", frm.rdbSave2.Text)
            Assert.True(frm.rdbSave2.Checked)
        End Using
        Using frm = Open("", 3)
            Assert.Equal("画像データをフォルダに出力する", frm.rdbSave1.Text)
            Assert.Equal("画像データを１つのファイルにまとめて保存する", frm.rdbSave2.Text)
            Assert.True(frm.rdbSave1.Checked)
        End Using
    End Sub

    <Fact>
    Public Sub OkUnticked_SetsChoiceAndLeavesSetupIni()
        ' This byte snapshot proves that OK with Check unticked never writes setup.ini.
        Dim before = File.ReadAllBytes(Ini)
        Dim frm = Open("", 0)
        frm.rdbSave2.Checked = True
        frm.OK.PerformClick()
        Assert.Equal(2, D_SaveType2)
        Assert.True(frm.IsDisposed)
        ' Starting from 2 and picking rdbSave1 shows that D_SaveType2 follows the radio button,
        ' not its earlier value.
        frm = Open("", 2)
        frm.rdbSave1.Checked = True
        frm.OK.PerformClick()
        Assert.Equal(1, D_SaveType2)
        Assert.Equal(before, File.ReadAllBytes(Ini))
    End Sub

    <Fact>
    Public Sub OkTicked_RewritesSetupIniWithChoice()
        Dim frm = Open("", 0)
        frm.rdbSave2.Checked = True
        frm.Check.Checked = True
        ' The message box is modal: a timer closes it from inside its own message loop.
        Dim timer As New Timer With {.Interval = 200}
        ' Closing every other open form dismisses the message box; ToArray copies OpenForms,
        ' because closing a form changes that collection during the loop.
        AddHandler timer.Tick, Sub()
                                   For Each other As Form In Application.OpenForms.Cast(Of Form).ToArray()
                                       If other IsNot frm Then other.Close()
                                   Next
                               End Sub
        timer.Start()
        frm.OK.PerformClick()
        ' Disposing stops the timer so it cannot close forms in later tests.
        timer.Dispose()

        ' The copy keeps Lines intact: index 0 is the version line, and index 8 holds the eighth
        ' value, which the choice replaces.
        Dim expected = Lines.ToArray()
        expected(0) = "4.0.0"
        expected(8) = "2"
        ' PrintLine pads the numbers of W_Locate with spaces.
        Assert.Equal(expected, File.ReadAllLines(Ini).Select(Function(l) l.Trim()).ToArray())
        ' The first two values become the point (1, 2), and the 47th becomes D_FileName.
        Assert.Equal(New System.Drawing.Point(1, 2), W_Locate)
        Assert.Equal("47", D_FileName)
        Assert.Equal("a" & vbCrLf & "b", D_Text1)
        Assert.Equal("c", D_Text2)
        Assert.True(frm.IsDisposed)
    End Sub

    <Fact>
    Public Sub Cancel_SetsThreeAndLeavesSetupIni()
        Dim before = File.ReadAllBytes(Ini)
        Dim frm = Open("", 1)
        frm.Check.Checked = True
        ' Button1 cancels, so setup.ini is left unchanged even with Check ticked.
        frm.Button1.PerformClick()
        Assert.Equal(3, D_SaveType2)
        Assert.True(frm.IsDisposed)
        Assert.Equal(before, File.ReadAllBytes(Ini))
    End Sub

    <Fact>
    Public Sub OkTicked_WithoutSetupIni_Throws()
        File.Delete(Ini)
        Using frm = Open("", 0)
            frm.Check.Checked = True
            ' ThrowsAny also accepts subclasses such as FileNotFoundException.
            Assert.ThrowsAny(Of IOException)(Sub() frm.OK.PerformClick())
        End Using
        Assert.False(File.Exists(Ini))
    End Sub

End Class
