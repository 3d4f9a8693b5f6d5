' Stand-in for Visio's drawing window: a plain window that lists the page's shapes, one line each,
' and shows the selection; clicking a line selects that shape, as clicking it in Visio would. It
' draws no shapes.
Namespace Microsoft.Office.Interop.Visio
    Friend Class PageWindow
        Inherits Form
        Private ReadOnly page As Page
        Private ReadOnly list As New ListBox With {.Dock = DockStyle.Fill, .IntegralHeight = False}
        Private window As Window
        Private listed As Shape() = {}

        Friend Sub New(title As String, page As Page)
            Me.page = page
            Text = title : StartPosition = FormStartPosition.Manual
            Location = New Point(0, 240) : Size = New Size(720, 320)
            Controls.Add(list)
            AddHandler list.Click, AddressOf Picked
        End Sub

        Friend Sub Attach(window As Window)
            Me.window = window
            ShowPage()
            Show()
        End Sub

        Private Sub Picked(sender As Object, e As EventArgs)
            If list.SelectedIndex >= 0 Then window.SelectOnly(listed(list.SelectedIndex))
        End Sub

        Friend Sub ShowPage()
            listed = page.Items.ToArray()
            list.BeginUpdate()
            list.Items.Clear()
            list.Items.AddRange(page.Lines().ToArray())
            list.EndUpdate()
            ShowSelection()
        End Sub

        Friend Sub ShowSelection()
            Dim selected As List(Of Shape) = window.Selection.Items
            list.SelectedIndex = If(selected.Count = 0, -1, System.Array.IndexOf(listed, selected.Last()))
        End Sub
    End Class
End Namespace
