''' <summary>
''' The tab Массив по дуге: 1-й объект, Центр дуги, Создать and Отменить on the sample drawing, where
''' Centre's pin is at (100, 100) mm, Box's 50 mm to its right, and Line runs from (20, 20) to (60, 40) mm.
''' </summary>
<Collection("Program")>
Public Class ArcTests
    ''' <summary>
    ''' xUnit builds a new instance for each Fact, so every test here starts on the arc tab whatever
    ''' tab the test before it left selected.
    ''' </summary>
    Public Sub New()
        Run(Sub() Form.Sel_array.SelectedTab = Form.Duga_arr)
    End Sub

    ''' <summary>Picks the shape and Centre, chooses the mode and options, and presses Создать.</summary>
    Private Sub Create(shape As String, mode As RadioButton, angle As String, count As String, clockwise As Boolean,
                       Optional turned As Boolean = False, Optional extraAngle As String = "0", Optional spiralStep As String = Nothing, Optional tied As Boolean = False)
        ' The shape is picked before the centre, and the mode is clicked before the fields are
        ' filled, because a mode button rewrites UgolDugi; Shag writes 15 and PoDuge writes 180.
        Pick(Form.Sel_Ferst, shape)
        Pick(Form.Sel_Centr, "Centre")
        Raise(mode, "Click")
        Form.UgolDugi.Text = angle : Form.Shtuk.Text = count : Form.Po_chasjvoy.Checked = clockwise
        Form.Povorot.Checked = turned : Form.DopAngl.Text = extraAngle
        ' With no spiral step the switch is off, and its field still gets "0" so that no earlier
        ' value carries over.
        Form.Sprl.Checked = spiralStep IsNot Nothing : Form.ShagSpr.Text = If(spiralStep, "0")
        Form.ZacepC.Checked = tied
        Raise(Form.StartPoKrugu, "Click")
    End Sub

    ''' <summary>The copy at that place of the list sits at the angle and the distance from Centre.</summary>
    Private Shared Sub AssertAround(index As Integer, degrees As Double, radius As Double)
        ' Centre's pin is at (100, 100) mm. At 90 degrees and radius 50 the copy must sit at (100,
        ' 150) mm, and at -90 degrees at (100, 50) mm.
        AssertAt(Made(index), 100 + radius * Math.Cos(degrees * Math.PI / 180), 100 + radius * Math.Sin(degrees * Math.PI / 180))
    End Sub

    ''' <summary>Neither the shape nor the centre is kept, and both labels show the text.</summary>
    Private Shared Sub AssertBothForgotten(label As String)
        Assert.Equal("", Form.vNamObjC)
        Assert.Equal("", Form.vNamCentrC)
        Assert.Equal(label, Form.PerObjText.Text)
        Assert.Equal(label, Form.CentrObjText.Text)
    End Sub

    <Fact>
    Public Sub PickersTakeTheShapeAndTheCentreAndAOneDShapeTurnsTheExtrasOff()
        Run(Sub()
                Pick(Form.Sel_Ferst, "Box")
                Pick(Form.Sel_Centr, "Centre")
                Assert.Equal("Box", Form.PerObjText.Text)
                Assert.Equal("Centre", Form.CentrObjText.Text)
                Assert.Equal("Centre", Form.vNamCentrC)
                Assert.True(Form.DopAngl.Enabled)
                Assert.True(Form.ZacepC.Enabled)
                Form.ZacepC.Checked = True
                ' Ticking ZacepC and then picking the 1-D Line checks that the switch ends up both
                ' disabled and unticked, not left on.
                Pick(Form.Sel_Ferst, "Line")
                Assert.Equal("Line", Form.vNamObjC)
                Assert.False(Form.DopAngl.Enabled)
                Assert.False(Form.ZacepC.Enabled)
                Assert.False(Form.ZacepC.Checked)
            End Sub)
    End Sub

    <Fact>
    Public Sub PickersGiveUpAfterFiveSecondsWithoutAPick()
        Run(Sub()
                For Each picker As Button In {Form.Sel_Ferst, Form.Sel_Centr}
                    Dim watch As Stopwatch = Stopwatch.StartNew()
                    Raise(picker, "Click")
                    ' The bounds leave room for timer slack around the five-second wait, and they
                    ' still fail a picker that returns at once.
                    Assert.InRange(watch.ElapsedMilliseconds, 4500, 30000)
                Next
                AssertBothForgotten("Не выбрано")
            End Sub)
    End Sub

    <Fact>
    Public Sub HoverSelectsThePickedShapesAndDoubleClickOrDeletionForgetsThem()
        Run(Sub()
                Pick(Form.Sel_Ferst, "Box")
                Pick(Form.Sel_Centr, "Centre")
                Raise(Form.PerObjText, "MouseMove", Hover)
                AssertSelected("Box")
                Raise(Form.CentrObjText, "MouseMove", Hover)
                AssertSelected("Centre")
                Raise(Form.PerObjText, "DoubleClick")
                Raise(Form.CentrObjText, "DoubleClick")
                AssertBothForgotten("Не выбрано")
                ' Drop copies Box into a new shape named Sheet. plus its ID, so deleting it leaves
                ' the sample shapes in place for later tests.
                Dim spare As Visio.Shape = Page.Drop(Page.Shapes("Box"), 0, 0)
                Pick(Form.Sel_Ferst, spare.Name)
                Pick(Form.Sel_Centr, spare.Name)
                spare.Delete()
                Raise(Form.PerObjText, "MouseMove", Hover)
                Raise(Form.CentrObjText, "MouseMove", Hover)
                ' After a deletion the labels read "Не выбран", unlike the "Не выбрано" left by a
                ' double-click or a timeout.
                AssertBothForgotten("Не выбран")
            End Sub)
    End Sub

    <Fact>
    Public Sub CreateSpreadsTheCopiesOverACircleAnArcOrByAStepEitherWay()
        Run(Sub()
                ' Box lies at 0 degrees from Centre. A full circle of 4 going clockwise puts the
                ' three copies at -90, -180 and -270 degrees.
                Create("Box", Form.PoKrugu, "360", "4", True)
                AssertAround(1, -90, 50)
                AssertAround(2, -180, 50)
                AssertAround(3, -270, 50)
                Assert.Equal(0, Made(1).Cells("Angle").Result(81), 6)
                ' An arc of 90 degrees over 4 shapes counts the original among them, so the step
                ' is 90 / 3 = 30 degrees.
                Create("Box", Form.PoDuge, "90", "4", False)
                AssertAround(1, 30, 50)
                AssertAround(2, 60, 50)
                AssertAround(3, 90, 50)
                ' In step mode UgolDugi holds the step itself. 3 shapes at 15 degrees clockwise
                ' give copies at -15 and -30, and Box stays where it was.
                Create("Box", Form.Shag, "15", "3", True)
                AssertAround(1, -15, 50)
                AssertAround(2, -30, 50)
                AssertAt(Page.Shapes("Box"), 150, 100)
                ' Only the last Создать is counted here: its 2 copies.
                AssertCounted(2, Form.UndoKr)
            End Sub)
    End Sub

    <Fact>
    Public Sub CreateTurnsEachCopyByItsStepAndTheGrowingExtraAngleAndWindsASpiral()
        Run(Sub()
                ' Copy i is placed at 90·i degrees and turned by that plus 5·i of extra angle,
                ' 95·i in all. Its radius grows by the 5 mm spiral step, so copy 2 sits at 180
                ' degrees, 60 mm out, turned 190 degrees.
                Create("Box", Form.PoKrugu, "360", "4", False, turned:=True, extraAngle:="5", spiralStep:="5")
                For i As Integer = 1 To 3
                    AssertAround(i, 90 * i, 50 + 5 * i)
                    Assert.Equal(95 * i, Made(i).Cells("Angle").Result(81), 6)
                Next
            End Sub)
    End Sub

    <Fact>
    Public Sub CreateTiedToTheCentreMovesTheOriginalAndTheCopiesWithIt()
        Run(Sub()
                Dim centre As Visio.Shape = Page.Shapes("Centre"), box As Visio.Shape = Page.Shapes("Box")
                ' The tests share one page. The Finally sets the pins back to plain mm values, so
                ' later tests find Centre at (100, 100) and Box at (150, 100) with no references
                ' to Centre.
                Try
                    Create("Box", Form.PoDuge, "90", "2", False, tied:=True)
                    Assert.StartsWith("Centre!PinX", Made(1).Cells("PinX").Formula)
                    centre.Cells("PinX").Formula = "110mm"
                    centre.Cells("PinY").Formula = "90mm"
                    ' Moving Centre by (10, -10) mm moves Box from (150, 100) to (160, 90). It
                    ' moves the copy at 90 degrees from (100, 150) to (110, 140).
                    AssertAt(box, 160, 90)
                    AssertAt(Made(1), 110, 140)
                Finally
                    centre.Cells("PinX").Formula = "100mm"
                    centre.Cells("PinY").Formula = "100mm"
                    box.Cells("PinX").Formula = "150mm"
                    box.Cells("PinY").Formula = "100mm"
                End Try
            End Sub)
    End Sub

    <Fact>
    Public Sub CreateTurnsAOneDShapeByItsEndsOrMovesItParallel()
        Run(Sub()
                ' Turned, each end rotates 90 degrees about Centre: (20, 20) becomes (180, 20) and
                ' (60, 40) becomes (160, 60).
                Create("Line", Form.PoDuge, "90", "2", False, turned:=True)
                AssertEnds(Made(1), 180, 20, 160, 60)
                ' Not turned, the line's midpoint (40, 30) goes to (170, 40). Both ends shift by
                ' the same (130, 10), giving (150, 30) to (190, 50).
                Create("Line", Form.PoDuge, "90", "2", False, turned:=False)
                AssertEnds(Made(1), 150, 30, 190, 50)
            End Sub)
    End Sub

    <Fact>
    Public Sub UndoDeletesTheCopiesAndKeepsTheOriginal()
        Run(Sub()
                Create("Box", Form.PoKrugu, "360", "3", False)
                ' With 3 shapes over the circle, entries 1 and 2 of vNamList hold the two copies'
                ' IDs. They are taken before Отменить is pressed.
                Dim copies As Integer() = {Form.vNamList(1), Form.vNamList(2)}
                AssertUndone(Form.UndoKr, copies)
                AssertAt(Page.Shapes("Box"), 150, 100)
            End Sub)
    End Sub
End Class
