''' <summary>
''' The program as it joins itself: its default form Array, which Geometriya reads, on a thread of
''' its own that pumps its messages, with Visio's stand-in open on the sample drawing. The tests that
''' use it share one page and one form, so they run one at a time in the collection "Program", and
''' their steps run on the form's thread through Run.
''' </summary>
Module TheProgram
    Private ReadOnly starting As New Object
    Private started As Global.Array.Array
    Friend ReadOnly Hover As New MouseEventArgs(MouseButtons.None, 0, 5, 5, 0)

    Friend ReadOnly Property Form As Global.Array.Array
        Get
            SyncLock starting
                If started Is Nothing Then Start()
            End SyncLock
            Return started
        End Get
    End Property

    Private Sub Start()
        Environment.SetEnvironmentVariable("VISIO_PAGE", "drawing.txt")
        Dim ready As New ManualResetEventSlim()
        Dim ui As New Thread(Sub()
                                 started = Global.Array.My.MyProject.Forms.Array
                                 started.Show()
                                 ready.Set()
                                 System.Windows.Forms.Application.Run()
                             End Sub) With {.IsBackground = True}
        ui.SetApartmentState(ApartmentState.STA)
        ui.Start()
        ready.Wait()
    End Sub

    Friend ReadOnly Property Page As Visio.Page
        Get
            Return Form.visAcPg
        End Get
    End Property

    Friend ReadOnly Property Window As Visio.Window
        Get
            Return Form.ViAp.ActiveWindow
        End Get
    End Property

    ''' <summary>Runs the steps on the form's thread; a failed assertion comes back to the test.</summary>
    Friend Sub Run(steps As Action)
        Dim failure As ExceptionDispatchInfo = Nothing
        Form.Invoke(New MethodInvoker(Sub()
                                          Try
                                              steps()
                                          Catch e As Exception
                                              failure = ExceptionDispatchInfo.Capture(If(TypeOf e Is TargetInvocationException, e.InnerException, e))
                                          End Try
                                      End Sub))
        If failure IsNot Nothing Then failure.Throw()
    End Sub

    ''' <summary>Raises a control's event, Click, DoubleClick and so on, as the user's action would.</summary>
    Friend Sub Raise(target As Control, name As String, Optional e As EventArgs = Nothing)
        target.GetType().GetMethod("On" & name, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(target, {If(e, EventArgs.Empty)})
    End Sub

    ''' <summary>Presses a picking button and, while it waits, selects the shape in Visio.</summary>
    Friend Sub Pick(button As Control, shape As String)
        Form.BeginInvoke(New MethodInvoker(Sub() Window.Select(Page.Shapes(shape), Visio.VisSelectArgs.visSelect)))
        Raise(button, "Click")
    End Sub

    ''' <summary>Types the text into the field and leaves it.</summary>
    Friend Sub Enter(field As Control, text As String)
        field.Text = text
        Raise(field, "LostFocus")
    End Sub

    ''' <summary>Whether the control shows when its tab is the one open.</summary>
    Friend Function Shown(control As Control) As Boolean
        If TypeOf control.Parent Is TabPage Then Form.Sel_array.SelectedTab = control.Parent
        Return control.Visible
    End Function

    ''' <summary>The shape whose ID the form keeps at that place of its list.</summary>
    Friend Function Made(index As Integer) As Visio.Shape
        Return Page.Shapes.ItemFromID(Form.vNamList(index))
    End Function

    ''' <summary>The count label shows that many copies, and it and the tab's Отменить are shown.</summary>
    Friend Sub AssertCounted(count As Integer, undo As Button)
        Assert.Equal("Создано объектов: " & count & " шт.", Form.Skolkosozdano.Text)
        Assert.True(Form.Skolkosozdano.Visible)
        Assert.True(undo.Visible)
    End Sub

    ''' <summary>Presses the tab's Отменить: the shapes are gone, and it and the count label hide.</summary>
    Friend Sub AssertUndone(undo As Button, ids As Integer())
        Raise(undo, "Click")
        For Each id As Integer In ids
            Assert.Throws(Of ArgumentException)(Function() Page.Shapes.ItemFromID(id))
        Next
        Assert.False(undo.Visible)
        Assert.False(Form.Skolkosozdano.Visible)
    End Sub

    Friend Sub AssertSelected(name As String)
        Assert.Equal(1, Window.Selection.Count())
        Assert.Equal(name, Window.Selection.PrimaryItem.Name)
    End Sub

    ''' <summary>The shape's pin, in mm.</summary>
    Friend Sub AssertAt(shape As Visio.Shape, x As Double, y As Double)
        Assert.Equal(x, shape.Cells("PinX").Result(70), 6)
        Assert.Equal(y, shape.Cells("PinY").Result(70), 6)
    End Sub

    ''' <summary>The ends of a 1-D shape, in mm.</summary>
    Friend Sub AssertEnds(shape As Visio.Shape, beginX As Double, beginY As Double, endX As Double, endY As Double)
        AssertAt(shape, (beginX + endX) / 2, (beginY + endY) / 2)
        Assert.Equal(beginX, shape.Cells("BeginX").Result(70), 6)
        Assert.Equal(beginY, shape.Cells("BeginY").Result(70), 6)
        Assert.Equal(endX, shape.Cells("EndX").Result(70), 6)
        Assert.Equal(endY, shape.Cells("EndY").Result(70), 6)
    End Sub
End Module
