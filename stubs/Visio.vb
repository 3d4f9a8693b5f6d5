' Stand-in for Visio, the host program, which can't run here: the members of its object model that
' src/ calls, doing the real work on one page read from the text file that VISIO_PAGE names. Cells
' hold formulas and compute their results; nothing is drawn, PageWindow lists the shapes instead.
Namespace Microsoft.Office.Interop.Visio

    Public Enum VisSelectArgs
        visSelect
    End Enum

    ''' <summary>
    ''' The running Visio: one page in one window, opened from VISIO_PAGE the first time it is asked
    ''' for; while the setting is unset or the file can't be read, no Visio is running.
    ''' </summary>
    Public Class Application
        Private Shared opened As Application
        Private updating As Integer = -1

        Public ReadOnly Property ActivePage As Page
        Public ReadOnly Property ActiveWindow As Window

        Friend Shared Function Running() As Application
            Dim path As String = Environment.GetEnvironmentVariable("VISIO_PAGE")
            If opened Is Nothing AndAlso path <> "" Then
                Try
                    opened = New Application(path)
                Catch unreadable As Exception When TypeOf unreadable Is IOException OrElse TypeOf unreadable Is UnauthorizedAccessException
                End Try
            End If
            Return opened
        End Function

        Private Sub New(path As String)
            ActivePage = New Page(Me, File.ReadAllLines(path))
            ActiveWindow = New Window(New PageWindow(System.IO.Path.GetFileName(path), ActivePage))
            AddHandler System.Windows.Forms.Application.ApplicationExit, Sub() ActivePage.Lines().ForEach(AddressOf Console.WriteLine)
        End Sub

        ''' <summary>The drawing window; there is only one.</summary>
        Public ReadOnly Property Window As Window
            Get
                Return ActiveWindow
            End Get
        End Property

        ''' <summary>0 stops refreshing the list; switching it back on refreshes it.</summary>
        Public Property ScreenUpdating As Integer
            Get
                Return updating
            End Get
            Set(value As Integer)
                Dim switchedOn As Boolean = updating = 0 AndAlso value <> 0
                updating = value
                If switchedOn Then Changed()
            End Set
        End Property

        Friend Sub Changed()
            If updating <> 0 Then ActiveWindow.View.ShowPage()
        End Sub
    End Class

    Public Class Window
        Friend ReadOnly View As PageWindow

        Public ReadOnly Property Selection As New Selection

        Friend Sub New(view As PageWindow)
            Me.View = view
            view.Attach(Me)
        End Sub

        Public Sub DeselectAll()
            Selection.Items.Clear()
            View.ShowSelection()
        End Sub

        Public Sub [Select](shape As Shape, flags As VisSelectArgs)
            If Not Selection.Items.Contains(shape) Then Selection.Items.Add(shape)
            View.ShowSelection()
        End Sub

        Friend Sub SelectOnly(shape As Shape)
            Selection.Items.Clear()
            Selection.Items.Add(shape)
            View.ShowSelection()
        End Sub

        Public Sub Activate()
            View.Activate()
        End Sub
    End Class

    Public Class Selection
        Friend ReadOnly Items As New List(Of Shape)

        Public Function Count() As Integer
            Return Items.Count
        End Function

        Public ReadOnly Property PrimaryItem As Shape
            Get
                Return Items(0)
            End Get
        End Property
    End Class

    Public Class Page
        Private ReadOnly app As Application
        Private lastID As Integer
        Friend ReadOnly Items As New List(Of Shape)

        Public ReadOnly Property Shapes As Shapes

        ''' <summary>
        ''' One shape a line, "Name [OneD] Cell=Formula ..."; lines starting with # are ignored and
        ''' IDs are given in file order from 1.
        ''' </summary>
        Friend Sub New(app As Application, lines As String())
            Me.app = app : Shapes = New Shapes(Me)
            For Each line As String In lines
                Dim words As String() = line.Split(New Char() {" "c, ControlChars.Tab}, StringSplitOptions.RemoveEmptyEntries)
                If words.Length = 0 OrElse words(0).StartsWith("#") Then Continue For
                Dim shape As Shape = Add(words(0), words.Contains("OneD"))
                For Each word As String In words.Skip(1).Where(Function(w) w <> "OneD")
                    Dim equals As Integer = word.IndexOf("="c)
                    shape.Formulas(word.Substring(0, equals)) = word.Substring(equals + 1)
                Next
            Next
        End Sub

        Private Function Add(name As String, oneD As Boolean) As Shape
            lastID += 1
            Dim shape As New Shape(Me, If(name, "Sheet." & lastID), lastID, oneD)
            Items.Add(shape)
            Return shape
        End Function

        ''' <summary>A new shape that copies the cells and text of another.</summary>
        Friend Function Copy(source As Shape) As Shape
            Dim shape As Shape = Add(Nothing, source.OneD <> 0)
            For Each cell As KeyValuePair(Of String, String) In source.Formulas
                shape.Formulas(cell.Key) = cell.Value
            Next
            shape.label = source.label
            Return shape
        End Function

        ''' <summary>A copy of the shape with its pin at x, y in inches; a 1-D copy is moved by its ends.</summary>
        Public Function Drop(shape As Shape, x As Double, y As Double) As Shape
            Dim copy As Shape = Me.Copy(shape)
            If copy.OneD <> 0 Then
                Dim dx As Double = x - shape.Value("PinX"), dy As Double = y - shape.Value("PinY")
                For Each end_ As String In {"Begin", "End"}
                    copy.Formulas(end_ & "X") = Number(shape.Value(end_ & "X") + dx)
                    copy.Formulas(end_ & "Y") = Number(shape.Value(end_ & "Y") + dy)
                Next
            Else
                copy.Formulas("PinX") = Number(x)
                copy.Formulas("PinY") = Number(y)
            End If
            Return Created(copy)
        End Function

        ''' <summary>A new 2-D shape whose box has the corners x1, y1 and x2, y2 in inches.</summary>
        Public Function DrawRectangle(x1 As Double, y1 As Double, x2 As Double, y2 As Double) As Shape
            Dim shape As Shape = Add(Nothing, False)
            shape.Formulas("PinX") = Number((x1 + x2) / 2)
            shape.Formulas("PinY") = Number((y1 + y2) / 2)
            shape.Formulas("Width") = Number(Math.Abs(x2 - x1))
            shape.Formulas("Height") = Number(Math.Abs(y2 - y1))
            Return Created(shape)
        End Function

        ''' <summary>A new shape becomes the window's only selected shape.</summary>
        Friend Function Created(shape As Shape) As Shape
            app.ActiveWindow.SelectOnly(shape)
            Changed()
            Return shape
        End Function

        Friend Sub Remove(shape As Shape)
            Items.Remove(shape)
            app.ActiveWindow.Selection.Items.Remove(shape)
            Changed()
        End Sub

        Friend Sub Changed()
            app.Changed()
        End Sub

        ''' <summary>One line a shape: name, ID, pin, angle, the ends of a 1-D shape, and its text.</summary>
        Friend Function Lines() As List(Of String)
            Return Items.ConvertAll(AddressOf Describe)
        End Function

        Private Shared Function Describe(shape As Shape) As String
            Dim line As String = shape.Name & If(shape.OneD <> 0, " OneD", "") & " ID=" & shape.ID
            For Each cell As String In If(shape.OneD <> 0, {"PinX", "PinY", "BeginX", "BeginY", "EndX", "EndY"}, {"PinX", "PinY"})
                line &= " " & cell & "=" & Math.Round(shape.Value(cell) * 25.4, 3) & "mm"
            Next
            line &= " Angle=" & Math.Round(shape.Value("Angle") * 180 / Math.PI, 3) & "deg"
            Return If(shape.Text = "", line, line & " Text=""" & shape.Text & """")
        End Function

        Private Shared Function Number(value As Double) As String
            Return value.ToString("R", CultureInfo.CurrentCulture)
        End Function
    End Class

    Public Class Shapes
        Private ReadOnly page As Page

        Friend Sub New(page As Page)
            Me.page = page
        End Sub

        ''' <summary>The shape of that name; throws when the page has none.</summary>
        Default Public ReadOnly Property Item(name As String) As Shape
            Get
                Dim shape As Shape = page.Items.Find(Function(s) String.Equals(s.Name, name, StringComparison.OrdinalIgnoreCase))
                If shape Is Nothing Then Throw New ArgumentException("No shape named " & name & " on the page.")
                Return shape
            End Get
        End Property

        ''' <summary>The shape of that ID; throws when the page has none.</summary>
        Public Function ItemFromID(id As Integer) As Shape
            Dim shape As Shape = page.Items.Find(Function(s) s.ID = id)
            If shape Is Nothing Then Throw New ArgumentException("No shape with ID " & id & " on the page.")
            Return shape
        End Function
    End Class

    Public Class Shape
        Private ReadOnly page As Page
        Friend label As String = ""
        Friend ReadOnly Formulas As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)

        Public ReadOnly Property Name As String
        Public ReadOnly Property ID As Integer
        ''' <summary>-1 for a 1-D shape, 0 for a 2-D one.</summary>
        Public ReadOnly Property OneD As Integer

        Friend Sub New(page As Page, name As String, id As Integer, oneD As Boolean)
            Me.page = page : Me.Name = name : Me.ID = id : Me.OneD = If(oneD, -1, 0)
        End Sub

        Default Public ReadOnly Property Cells(name As String) As Cell
            Get
                Return New Cell(Me, name)
            End Get
        End Property

        Public Property Text As String
            Get
                Return label
            End Get
            Set(value As String)
                label = value
                page.Changed()
            End Set
        End Property

        Public Function Duplicate() As Shape
            Return page.Created(page.Copy(Me))
        End Function

        Public Sub Delete()
            page.Remove(Me)
        End Sub

        Friend Sub Changed()
            page.Changed()
        End Sub

        Friend Function Other(name As String) As Shape
            Return page.Shapes(name)
        End Function

        ''' <summary>
        ''' A cell's result in internal units; a 1-D shape's pin is the midpoint of its ends and its
        ''' width their distance; a cell never set reads 0.
        ''' </summary>
        Friend Function Value(cell As String) As Double
            If OneD <> 0 Then
                Select Case cell.ToLowerInvariant()
                    Case "pinx" : Return (Value("BeginX") + Value("EndX")) / 2
                    Case "piny" : Return (Value("BeginY") + Value("EndY")) / 2
                    Case "width" : Return Math.Sqrt((Value("EndX") - Value("BeginX")) ^ 2 + (Value("EndY") - Value("BeginY")) ^ 2)
                End Select
            End If
            Dim formula As String = Nothing
            If Not Formulas.TryGetValue(cell, formula) OrElse formula.Trim() = "" Then Return 0
            Return New Formula(formula, Me).Evaluate()
        End Function
    End Class

    Public Class Cell
        Private ReadOnly shape As Shape, name As String

        Friend Sub New(shape As Shape, name As String)
            Me.shape = shape : Me.name = name
        End Sub

        Public Property Formula As String
            Get
                Dim text As String = ""
                shape.Formulas.TryGetValue(name, text)
                Return text
            End Get
            Set(value As String)
                shape.Formulas(name) = value
                shape.Changed()
            End Set
        End Property

        Public Property FormulaForce As String
            Get
                Return Formula
            End Get
            Set(value As String)
                Formula = value
            End Set
        End Property

        ''' <summary>The result in inches for a length and radians for an angle.</summary>
        Public ReadOnly Property ResultIU As Double
            Get
                Return shape.Value(name)
            End Get
        End Property

        ''' <summary>The result in millimetres (70), degrees (81) or internal units (0).</summary>
        Public Function Result(units As Integer) As Double
            Select Case units
                Case 70 : Return ResultIU * 25.4
                Case 81 : Return ResultIU * 180 / Math.PI
                Case Else : Return ResultIU
            End Select
        End Function
    End Class

    ''' <summary>
    ''' Computes a formula in internal units: numbers in the current culture, the suffixes mm and
    ''' deg, + and -, unary minus, parentheses, GUARD(x), Cell and Shape!Cell.
    ''' </summary>
    Friend Class Formula
        Private ReadOnly text As String, shape As Shape
        Private at As Integer

        Friend Sub New(text As String, shape As Shape)
            Me.text = text : Me.shape = shape
        End Sub

        Friend Function Evaluate() As Double
            Dim value As Double = Sum()
            If Peek() <> ControlChars.NullChar Then Throw Fault()
            Return value
        End Function

        Private Function Sum() As Double
            Dim value As Double = Term()
            Do
                Select Case Peek()
                    Case "+"c : at += 1 : value += Term()
                    Case "-"c : at += 1 : value -= Term()
                    Case Else : Return value
                End Select
            Loop
        End Function

        Private Function Term() As Double
            Dim c As Char = Peek()
            If c = "-"c Then
                at += 1
                Return -Term()
            ElseIf c = "("c Then
                Return Bracket()
            ElseIf Char.IsDigit(c) OrElse Ahead(NumberFormatInfo.CurrentInfo.NumberDecimalSeparator) Then
                Return Number()
            ElseIf Char.IsLetter(c) OrElse c = "_"c Then
                Dim word As String = Name()
                If Peek() = "("c AndAlso word.Equals("GUARD", StringComparison.OrdinalIgnoreCase) Then Return Bracket()
                If Peek() <> "!"c Then Return shape.Value(word)
                at += 1 : Peek()
                Return shape.Other(word).Value(Name())
            End If
            Throw Fault()
        End Function

        Private Function Bracket() As Double
            at += 1
            Dim value As Double = Sum()
            If Peek() <> ")"c Then Throw Fault()
            at += 1
            Return value
        End Function

        Private Function Number() As Double
            Dim start As Integer = at, separator As String = NumberFormatInfo.CurrentInfo.NumberDecimalSeparator
            SkipDigits()
            If Ahead(separator) Then at += separator.Length
            SkipDigits()
            If at + 1 < text.Length AndAlso "eE".Contains(text(at)) AndAlso (Char.IsDigit(text(at + 1)) OrElse "+-".Contains(text(at + 1))) Then
                at += 2
                SkipDigits()
            End If
            Dim value As Double = Double.Parse(text.Substring(start, at - start), NumberStyles.Float, CultureInfo.CurrentCulture)
            If Ahead("mm") Then
                at += 2 : Return value / 25.4
            ElseIf Ahead("deg") Then
                at += 3 : Return value * Math.PI / 180
            End If
            Return value
        End Function

        Private Sub SkipDigits()
            Do While at < text.Length AndAlso Char.IsDigit(text(at))
                at += 1
            Loop
        End Sub

        ''' <summary>Whether the text goes on with these characters, in either case.</summary>
        Private Function Ahead(characters As String) As Boolean
            Return String.Compare(text, at, characters, 0, characters.Length, StringComparison.OrdinalIgnoreCase) = 0
        End Function

        ''' <summary>A shape's or a cell's name, such as Sheet.3 or Char.Size.</summary>
        Private Function Name() As String
            Dim start As Integer = at
            Do While at < text.Length AndAlso (Char.IsLetterOrDigit(text(at)) OrElse text(at) = "."c OrElse text(at) = "_"c)
                at += 1
            Loop
            If at = start Then Throw Fault()
            Return text.Substring(start, at - start)
        End Function

        ''' <summary>Skips spaces and returns the next character, or a null character at the end.</summary>
        Private Function Peek() As Char
            Do While at < text.Length AndAlso Char.IsWhiteSpace(text(at))
                at += 1
            Loop
            Return If(at < text.Length, text(at), ControlChars.NullChar)
        End Function

        Private Function Fault() As Exception
            Return New FormatException("Can't compute the formula " & text & " of " & shape.Name & ".")
        End Function
    End Class
End Namespace
