''' <summary>
''' The tab Символы по дуге: the centre's picker, Создать and Отменить on the sample drawing, where
''' Centre's pin is at (100, 100) mm.
''' </summary>
<Collection("Program")>
Public Class TextTests
    Public Sub New()
        ' xUnit builds a fresh instance for every test, so each test begins with this tab open;
        ' the switch runs on the form's thread through Run.
        Run(Sub() Form.Sel_array.SelectedTab = Form.Text_po_duge)
    End Sub

    ''' <summary>Picks Centre, chooses the mode, the angle and the link, and lays the text 50 mm from it.</summary>
    Private Sub Create(text As String, mode As RadioButton, angle As String, tied As Boolean)
        ' Pick queues the selection of Centre before clicking, so the picker finds it already
        ' selected.
        Pick(Form.SelectCentrT, "Centre")
        Raise(mode, "Click")
        ' The radius of 50 is the distance AssertLetter expects from Centre's pin at (100, 100).
        Form.Ugol.Text = angle : Form.Radius.Text = "50" : Form.TextT.Text = text : Form.Snap_T.Checked = tied
        Raise(Form.Start_TPD, "Click")
    End Sub

    ''' <summary>The letter at that place of the list stands at the angle on the arc, turned along it.</summary>
    Private Shared Sub AssertLetter(index As Integer, letter As String, degrees As Double)
        Dim shape As Visio.Shape = Made(index)
        Assert.Equal(letter, shape.Text)
        ' The letter's pin lies 50 mm from (100, 100) in that direction; for example, 135 degrees
        ' gives about (64.64, 135.36).
        AssertAt(shape, 100 + 50 * Math.Cos(degrees * Math.PI / 180), 100 + 50 * Math.Sin(degrees * Math.PI / 180))
        ' Result(81) reads the angle in degrees, so a letter at 135 degrees is turned 45 degrees,
        ' square to its radius.
        Assert.Equal(degrees - 90, shape.Cells("Angle").Result(81), 6)
    End Sub

    <Fact>
    Public Sub CentreIsPickedShownByHoverAndForgottenByDoubleClickOrDeletion()
        Run(Sub()
                Pick(Form.SelectCentrT, "Centre")
                Assert.Equal("Centre", Form.Label_Blink.Text)
                Raise(Form.Label_Blink, "MouseMove", Hover)
                AssertSelected("Centre")
                Raise(Form.Label_Blink, "DoubleClick")
                ' A double-click clears the stored centre name, and the label then reads Не
                ' выбрано.
                Assert.Equal("", Form.vNamCentrT)
                Assert.Equal("Не выбрано", Form.Label_Blink.Text)
                Assert.Equal(0, Window.Selection.Count())
                Dim spare As Visio.Shape = Page.Drop(Page.Shapes("Centre"), 0, 0)
                Pick(Form.SelectCentrT, spare.Name)
                spare.Delete()
                Raise(Form.Label_Blink, "MouseMove", Hover)
                Assert.Equal("", Form.vNamCentrT)
                ' Deleting the picked shape leaves a differently worded label, Не выбран, after
                ' the next hover.
                Assert.Equal("Не выбран", Form.Label_Blink.Text)
            End Sub)
    End Sub

    <Fact>
    Public Sub CreateLaysOneLetterAShapeOverTheArcLeavingGapsForSpaces()
        Run(Sub()
                ' Four places over 90 degrees centred on 90 give slots 30 degrees apart: 135, 105,
                ' 75 and 45.
                Create("AB D", Form.Po_duge, "90", False)
                AssertLetter(0, "A", 135)
                AssertLetter(1, "B", 105)
                ' The space at index 2 gets no shape, so its ID stays 0 and the count below is 3.
                Assert.Equal(0, Form.vNamList(2))
                AssertLetter(3, "D", 45)
                AssertCounted(3, Form.UndoKrT)
            End Sub)
    End Sub

    <Fact>
    Public Sub CreateWithAStepSetsTheLettersThatFarApart()
        Run(Sub()
                ' With a step of 10, three letters centred on 90 sit at 100, 90 and 80 degrees.
                Create("ABC", Form.S_shagom, "10", False)
                AssertLetter(0, "A", 100)
                AssertLetter(1, "B", 90)
                AssertLetter(2, "C", 80)
            End Sub)
    End Sub

    <Fact>
    Public Sub CreateTiedToTheCentreMovesTheLettersWithIt()
        Run(Sub()
                Dim centre As Visio.Shape = Page.Shapes("Centre")
                Try
                    Create("AB", Form.Po_duge, "90", True)
                    Assert.StartsWith("Centre!PinX", Made(0).Cells("PinX").Formula)
                    Assert.StartsWith("Centre!PinX", Made(1).Cells("PinX").Formula)
                    centre.Cells("PinX").Formula = "110mm"
                    ' Two letters over 90 degrees sit at 135 (0.75π) and 45 (0.25π), now shifted
                    ' 10 mm right with Centre.
                    AssertAt(Made(0), 110 + 50 * Math.Cos(0.75 * Math.PI), 100 + 50 * Math.Sin(0.75 * Math.PI))
                    AssertAt(Made(1), 110 + 50 * Math.Cos(0.25 * Math.PI), 100 + 50 * Math.Sin(0.25 * Math.PI))
                Finally
                    ' The page is shared by every test in the collection, so Centre must go back
                    ' to 100 mm.
                    centre.Cells("PinX").Formula = "100mm"
                End Try
            End Sub)
    End Sub

    <Fact>
    Public Sub CreateWithoutACentreMakesNothing()
        Run(Sub()
                Pick(Form.SelectCentrT, "Centre")
                Raise(Form.Label_Blink, "DoubleClick")
                Dim before As Integer() = Form.vNamList
                Form.TextT.Text = "ABC"
                Raise(Form.Start_TPD, "Click")
                ' The same array object means no new list was built, so nothing was laid out.
                Assert.Same(before, Form.vNamList)
            End Sub)
    End Sub

    <Fact>
    Public Sub UndoDeletesTheLettersAndKeepsTheCentre()
        Run(Sub()
                Create("ABC", Form.Po_duge, "90", False)
                ' The IDs are copied first so they can still be checked after the undo.
                Dim letters As Integer() = {Form.vNamList(0), Form.vNamList(1), Form.vNamList(2)}
                AssertUndone(Form.UndoKrT, letters)
                AssertAt(Page.Shapes("Centre"), 100, 100)
            End Sub)
    End Sub
End Class
