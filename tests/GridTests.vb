''' <summary>
''' The tab Четырёхугольный массив: 1-й объект, Создать and Отменить on the sample drawing, where
''' Box is 20 x 10 mm with its pin at (150, 100) mm and Line runs from (20, 20) to (60, 40) mm.
''' </summary>
<Collection("Program")>
Public Class GridTests
    ''' <summary>
    ''' The first-object button is looked up by the name SelFerstPR among the tab's own controls
    ''' when each instance is built.
    ''' </summary>
    Private ReadOnly picker As Control = Form.Pryam_arr.Controls("SelFerstPR")

    Public Sub New()
        ' Each test starts with the rectangular tab selected.
        Run(Sub() Form.Sel_array.SelectedTab = Form.Pryam_arr)
    End Sub

    ''' <summary>Picks the shape, then sets the counts, the spacings and the shifts in mm, and presses Создать.</summary>
    Private Sub Create(shape As String, rows As String, columns As String, rowSpacing As String, columnSpacing As String, rowShift As String, columnShift As String, tied As Boolean)
        Pick(picker, shape)
        Form.NambeRey.Text = rows : Form.NambeCol.Text = columns
        Form.MegduStrok.Text = rowSpacing : Form.MegduCol.Text = columnSpacing
        Form.SdvigStrok.Text = rowShift : Form.SdvigCol.Text = columnShift
        Form.PrivyazPerPR.Checked = tied
        Raise(Form.SozdatPR, "Click")
    End Sub

    <Fact>
    Public Sub FirstObjectPicksTheShapeAndTakesTheSpacingFromItsSize()
        Run(Sub()
                Pick(picker, "Box")
                Assert.Equal("Box", Form.NamePerObjPR.Text)
                ' Box is 20 x 10 mm, so the column spacing comes from its width and the row
                ' spacing from its height.
                Assert.Equal(20, CDbl(Form.MegduCol.Text), 6)
                Assert.Equal(10, CDbl(Form.MegduStrok.Text), 6)
                Assert.True(Form.PrivyazPerPR.Enabled)
                Form.PrivyazPerPR.Checked = True
                ' As on the arc tab, picking the 1-D Line unticks and disables the tie to the
                ' first object.
                Pick(picker, "Line")
                Assert.Equal("Line", Form.vPerObjPr)
                Assert.False(Form.PrivyazPerPR.Enabled)
                Assert.False(Form.PrivyazPerPR.Checked)
            End Sub)
    End Sub

    <Fact>
    Public Sub FirstObjectGivesUpAfterFiveSecondsWithoutAPick()
        Run(Sub()
                Pick(picker, "Box")
                ' Picking Box on the arc tab as well shows that this tab's timeout clears only its
                ' own first object and leaves vNamObjC alone.
                Pick(Form.Sel_Ferst, "Box")
                Dim watch As Stopwatch = Stopwatch.StartNew()
                Raise(picker, "Click")
                Assert.InRange(watch.ElapsedMilliseconds, 4500, 30000)
                Assert.Equal("Не выбрано", Form.NamePerObjPR.Text)
                Assert.True(Form.Visible)
                Assert.Equal("Box", Form.vNamObjC)
                ' With no first object, Создать must not replace vNamList. Assert.Same checks for
                ' the very same array, not merely equal contents.
                Dim before As Integer() = Form.vNamList
                Raise(Form.SozdatPR, "Click")
                Assert.Same(before, Form.vNamList)
            End Sub)
    End Sub

    <Fact>
    Public Sub HoverSelectsTheFirstObjectAndDoubleClickOrItsDeletionForgetsIt()
        Run(Sub()
                Pick(picker, "Box")
                Raise(Form.NamePerObjPR, "MouseMove", Hover)
                AssertSelected("Box")
                Raise(Form.NamePerObjPR, "DoubleClick")
                Assert.Equal("", Form.vPerObjPr)
                Assert.Equal("Не выбрано", Form.NamePerObjPR.Text)
                Dim spare As Visio.Shape = Page.Drop(Page.Shapes("Box"), 0, 0)
                Pick(picker, spare.Name)
                spare.Delete()
                Raise(Form.NamePerObjPR, "MouseMove", Hover)
                Assert.Equal("", Form.vPerObjPr)
                Assert.Equal("Не выбран", Form.NamePerObjPR.Text)
            End Sub)
    End Sub

    <Fact>
    Public Sub CreateLaysRowsTimesColumnsWithTheSpacingsAndShifts()
        Run(Sub()
                ' The original is row 0, column 0. Each column adds 20 mm in x and the 2 mm column
                ' shift in y; each row adds 10 mm in y and the 5 mm row shift in x. So row 1,
                ' column 2 sits at (150 + 5 + 40, 100 + 10 + 4) = (195, 114), and the 6 places
                ' less the original give 5 copies.
                Create("Box", "2", "3", "10", "20", "5", "2", False)
                Dim expected As Double(,) = {{170, 102}, {190, 104}, {155, 110}, {175, 112}, {195, 114}}
                For i As Integer = 1 To 5
                    AssertAt(Made(i), expected(i - 1, 0), expected(i - 1, 1))
                Next
                AssertAt(Page.Shapes("Box"), 150, 100)
                AssertCounted(5, Form.UndoPr)
            End Sub)
    End Sub

    <Fact>
    Public Sub CreateTiedToTheFirstMovesTheCopiesWithIt()
        Run(Sub()
                Create("Box", "2", "2", "10", "20", "0", "0", True)
                Dim box As Visio.Shape = Page.Shapes("Box")
                ' Before the move the copies sit at (170, 100), (150, 110) and (170, 110). Moving
                ' Box by (10, -10) mm must carry each of them by the same amount.
                Assert.StartsWith("Box!PinX", Made(1).Cells("PinX").Formula)
                Try
                    box.Cells("PinX").Formula = "160mm"
                    box.Cells("PinY").Formula = "90mm"
                    AssertAt(Made(1), 180, 90)
                    AssertAt(Made(2), 160, 100)
                    AssertAt(Made(3), 180, 100)
                Finally
                    box.Cells("PinX").Formula = "150mm"
                    box.Cells("PinY").Formula = "100mm"
                End Try
            End Sub)
    End Sub

    <Fact>
    Public Sub CreatePlacesOneDCopiesByTheirEnds()
        Run(Sub()
                ' Each column shifts the line's ends 50 mm in x and each row 30 mm in y, so (20,
                ' 20)-(60, 40) becomes (70, 50)-(110, 70) in row 1, column 1.
                Create("Line", "2", "2", "30", "50", "0", "0", False)
                AssertEnds(Made(1), 70, 20, 110, 40)
                AssertEnds(Made(2), 20, 50, 60, 70)
                AssertEnds(Made(3), 70, 50, 110, 70)
            End Sub)
    End Sub

    <Fact>
    Public Sub UndoDeletesTheCopiesAndKeepsTheOriginal()
        Run(Sub()
                ' One row of 3 gives two copies, whose IDs are taken before Отменить is pressed.
                Create("Box", "1", "3", "10", "20", "0", "0", False)
                Dim copies As Integer() = {Form.vNamList(1), Form.vNamList(2)}
                AssertUndone(Form.UndoPr, copies)
                AssertAt(Page.Shapes("Box"), 150, 100)
            End Sub)
    End Sub
End Class
