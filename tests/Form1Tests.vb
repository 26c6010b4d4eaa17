<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

' Clicks Form1's buttons and reads the drawing through the control's own members, or through the
' test.ewd that the form's Save EWD button writes. Each test runs in its own empty directory.
Public Class Form1Tests
    Implements IDisposable

    ReadOnly form As New Group.Form1
    ReadOnly draw As AxEWDRAWLib.AxEWdraw

    Public Sub New()
        ' The current directory is process-wide, so the assembly-level setting that stops parallel
        ' tests matters: relative names such as test.ewd and cabinet.ewd resolve into this fresh
        ' random folder.
        Environment.CurrentDirectory = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName())).FullName
        form.Show()
        draw = CType(form.Controls("AxEWdraw1"), AxEWDRAWLib.AxEWdraw)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        form.Close()
    End Sub

    ''' <summary>
    ''' Clicks run in the given order. A name that is not a control on the form gives Nothing and
    ''' then fails on PerformClick.
    ''' </summary>
    Sub Click(ParamArray names() As String)
        For Each name In names
            CType(form.Controls(name), Button).PerformClick()
        Next
    End Sub

    ' Clicks the button, closes the message box it opens and gives its text; "" when none opens.
    Function Message(name As String) As String
        Dim text = ""
        ' A message box is modal, so PerformClick blocks until it closes. Its message loop still
        ' raises this UI-thread Tick every 50 ms, which reads the private msgbox_text field of
        ' every form other than the test form and closes it. If no box opens, the click returns
        ' and disposing the timer stops it, so text stays "".
        Using timer As New Timer With {.Interval = 50}
            AddHandler timer.Tick,
                Sub()
                    For Each box In Application.OpenForms.Cast(Of Form)().Where(Function(f) f IsNot form).ToList()
                        text = CStr(box.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(box))
                        box.Close()
                    Next
                End Sub
            timer.Start()
            Click(name)
        End Using
        Return text
    End Function

    Function InsPt(group As Integer) As Double()
        Dim x, y, z As Double
        ' The coordinates come back through x, y and z. Returning them as an array lets
        ' Assert.Equal compare all three at once.
        draw.GetGroupInsPt(group, x, y, z)
        Return {x, y, z}
    End Function

    ' The drawing as Save EWD writes it, a line an entity, split at the tabs.
    Function Saved() As String()()
        ' Each call rewrites test.ewd, so two calls give independent before and after snapshots.
        Click("Button13")
        Return IO.File.ReadAllLines("test.ewd").Select(Function(line) line.Split(ControlChars.Tab)).ToArray()
    End Function

    Shared Function Corners(box As String()) As Double()()
        ' Fields from index 3 on are eight x,y,z triples, so corner 0 is fields 3 to 5 and corner
        ' 7 is fields 24 to 26. The invariant culture keeps the parse independent of the machine's
        ' decimal separator.
        Return Enumerable.Range(0, 8).Select(Function(i) box.Skip(3 + 3 * i).Take(3).Select(Function(s) Double.Parse(s, Globalization.CultureInfo.InvariantCulture)).ToArray()).ToArray()
    End Function

    ' Clicks the button and checks that each corner of the first copy (lines 11 to 18) goes to f(corner).
    Sub AssertFirstCopy(button As String, f As Func(Of Double(), Double()))
        Click("Button1", "Button2")
        Dim before = Saved()
        Click(button)
        Dim after = Saved()
        For i = 10 To 17
            For Each pair In Corners(before(i)).Zip(Corners(after(i)), Function(b, a) {f(b), a})
                For k = 0 To 2
                    ' Compares to 6 decimal places, so rounding in the transform does not fail the
                    ' test.
                    Assert.Equal(pair(0)(k), pair(1)(k), 6)
                Next
            Next
        Next
    End Sub

    <Fact>
    Sub MakeGroupBuildsTheCabinetWithItsTopPanelTurned()
        Click("Button1")
        Assert.Equal(1, draw.GetEntSize)
        Dim group = draw.GetEntID(1)
        Assert.True(draw.IsGroup(group))
        Assert.Equal("cabinet", draw.GetGroupName(group))
        Assert.Equal({0.0, 0, 0}, InsPt(group))
        Dim lines = Saved()
        Assert.Equal(9, lines.Length)
        ' The "8" matches the eight box lines that follow the header.
        Assert.Equal({"group", "cabinet", "8", "0", "0", "0"}, lines(0))
        For Each box In lines.Skip(1)
            ' Only the top panel, 1982 to 2000 high, has its texture at 90 degrees.
            Assert.Equal(If(Corners(box).Min(Function(p) p(2)) > 1900, "90", "0"), box(2))
        Next
    End Sub

    <Fact>
    Sub CopyAddsTwoCabinetsBesideAndBeyond()
        Click("Button1", "Button2")
        Assert.Equal(3, draw.GetEntSize)
        Assert.Equal("cabinet", draw.GetGroupName(draw.GetEntID(2)))
        Assert.Equal({2400.0, 0, 0}, InsPt(draw.GetEntID(2)))
        Assert.Equal({2400.0, 2400, 0}, InsPt(draw.GetEntID(3)))
    End Sub

    <Fact>
    Sub MoveShiftsTheGroupBy50EachClick()
        Click("Button1", "Button3")
        Assert.Equal({50.0, 50, 0}, InsPt(draw.GetEntID(1)))
        Click("Button3")
        Assert.Equal({100.0, 100, 0}, InsPt(draw.GetEntID(1)))
    End Sub

    <Fact>
    Sub RotateTurnsTheFirstCopyAboutItsVerticalAxis()
        ' This is a turn of +90 degrees about the vertical line through (2400, 0). For example,
        ' corner (2500, 0, z) goes to (2400, 100, z).
        AssertFirstCopy("Button4", Function(p) {2400 - p(1), p(0) - 2400, p(2)})
    End Sub

    <Fact>
    Sub ScaleHalvesTheFirstCopyAboutItsInsertionPoint()
        ' For example, corner (2600, 200, 100) goes to (2500, 100, 50). The insertion point (2400,
        ' 0, 0) stays fixed.
        AssertFirstCopy("Button5", Function(p) {2400 + (p(0) - 2400) / 2, p(1) / 2, p(2) / 2})
    End Sub

    <Fact>
    Sub DeleteRemovesTheSecondCopy()
        Click("Button1", "Button2")
        ' The id is taken before Delete, so afterwards it can be checked as no longer being a
        ' group.
        Dim second = draw.GetEntID(3)
        Click("Button6")
        Assert.Equal(2, draw.GetEntSize)
        Assert.False(draw.IsGroup(second))
    End Sub

    <Fact>
    Sub ExplodeLeavesTheFirstCopysEightBoxes()
        Click("Button1", "Button2", "Button7")
        Assert.Equal("group num is :2 other entity num is:8", Message("Button12"))
    End Sub

    <Fact>
    Sub WriteDeleteDefineAndReadGroup()
        ' Nothing is reported as written or read before there is a group or a file.
        Assert.Equal("", Message("Button8"))
        Assert.Equal("", Message("Button10"))
        Click("Button1", "Button2")
        Assert.Equal("save group to cabinet.ewd", Message("Button8"))
        Assert.True(IO.File.Exists("cabinet.ewd"))
        Click("Button9")
        ' Button9 empties the whole drawing, and after that Write reports nothing again.
        Assert.Equal(0, draw.GetEntSize)
        Assert.Equal("", Message("Button8"))
        Assert.Equal("read group from cabinet.ewd", Message("Button10"))
        Assert.Equal(1, draw.GetEntSize)
        Assert.Equal("cabinet", draw.GetGroupName(draw.GetEntID(1)))
        ' The group read back sits at (50, 50, 0), not at the (0, 0, 0) where Make Group placed
        ' it.
        Assert.Equal({50.0, 50, 0}, InsPt(draw.GetEntID(1)))
    End Sub

    <Fact>
    Sub GetGroupNameAndGetAllEntityTellTheDrawing()
        Click("Button1")
        Assert.Equal("cabinet", Message("Button11"))
        Assert.Equal("group num is :1 other entity num is:0", Message("Button12"))
    End Sub

    <Fact>
    Sub OpenEwdGivesBackTheSavedDrawing()
        Click("Button1", "Button2", "Button13")
        Dim saved = IO.File.ReadAllText("test.ewd")
        ' Move and Delete change the drawing first, so passing depends on Open EWD replacing it
        ' with the three saved entities.
        Click("Button3", "Button6", "Button14")
        Assert.Equal(3, draw.GetEntSize)
        Click("Button13")
        Assert.Equal(saved, IO.File.ReadAllText("test.ewd"))
    End Sub

    <Fact>
    Sub ButtonsThatNeedAGroupDoNothingWithoutOne()
        Click("Button2", "Button3", "Button4", "Button5", "Button6", "Button7")
        Assert.Equal(0, draw.GetEntSize)
        Assert.Equal("", Message("Button12"))
        Click("Button1", "Button9")
        Assert.Equal("", Message("Button11"))
        ' No test.ewd has been written in this directory, and after Open EWD the drawing still
        ' holds exactly one group.
        Click("Button1", "Button14")
        Assert.Equal(1, draw.GetEntSize)
        Assert.True(draw.IsGroup(draw.GetEntID(1)))
    End Sub
End Class
