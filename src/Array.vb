Imports Microsoft.Office.Interop
''' <summary>
''' Windows Forms window with three tabs (grid array, arc array, text along an arc) whose handlers
''' pick Visio shapes by waiting for one selected shape, keep the numeric fields numeric, and hand
''' the build to Geometriya; vNamList holds the shape IDs that the undo buttons delete.
''' </summary>
Public Class Array
    ''' <summary>
    ''' vNamList starts with one element, so Length &lt; 2 means there is nothing to undo; vN is a
    ''' loop index shared by both undo routines; the four strings hold shape names taken from
    ''' Selection.PrimaryItem.Name and are looked up again through visAcPg.Shapes(name).
    ''' </summary>
    Public vNamList(0) As Integer, vN As Integer, vNamCentrT, vNamCentrC, vNamObjC, vPerObjPr As String
    ''' <summary>
    ''' exitFlag is the only exit, other than a selection, from the shape-picking loops and is set
    ''' only by TMR_Tick; vNot_Sel is the placeholder shown when no shape is chosen.
    ''' </summary>
    Public exitFlag As Boolean = False, CloseMeFlag As Boolean, vNot_Sel As String = "Не выбрано"
    ''' <summary>
    ''' GetObject with an empty path attaches to an already running Visio and raises an error if
    ''' none is running; as a field initializer this runs when the form is constructed, so the form
    ''' cannot be created without Visio open.
    ''' </summary>
    Public ViAp As Visio.Application = GetObject(, "Visio.Application")
    ''' <summary>
    ''' Read again on every use, so shape lookups go to the page active now, the one whose shapes
    ''' the user selects.
    ''' </summary>
    Public ReadOnly Property visAcPg As Visio.Page
        Get
            Return ViAp.ActivePage
        End Get
    End Property
    ''' <summary>
    ''' Runs on every activation and hides the undo buttons and counter while no batch is recorded,
    ''' e.g. after ReDim vNamList(0) in either undo routine.
    ''' </summary>
    Public Sub Array_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        If vNamList.Length < 2 Then
            UndoPr.Visible = False
            UndoKr.Visible = False
            UndoKrT.Visible = False
            Skolkosozdano.Visible = False
        End If
        CloseMeFlag = False
    End Sub

    ''' <summary>
    ''' Clicking clears the field for fresh typing; the LostFocus handler puts a number back if the
    ''' user leaves it empty or invalid.
    ''' </summary>
    Private Sub UgolDugi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UgolDugi.Click
        UgolDugi.Text = ""
    End Sub
    Private Sub UgolDugi_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles UgolDugi.LostFocus
        ' Empty or non-numeric text becomes 0, so later numeric use of the field does not fail on
        ' text.
        If Not IsNumeric(UgolDugi.Text) Then
            UgolDugi.Text = 0
        End If
        ' Text is converted to a number for this comparison, so "2500000" becomes 0 while negative
        ' values pass unchanged.
        If UgolDugi.Text > 1000000 Then
            UgolDugi.Text = 0
        End If
    End Sub
    Private Sub Shtuk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Shtuk.Click
        Shtuk.Text = ""
    End Sub
    Private Sub Shtuk_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Shtuk.LostFocus
        If Not IsNumeric(Shtuk.Text) Then
            Shtuk.Text = 0
        End If
        If Shtuk.Text > 1000000 Then
            Shtuk.Text = 0
        End If
    End Sub
    ''' <summary>
    ''' DopAngl and its label are shown only while Povorot is checked.
    ''' </summary>
    Private Sub Povorot_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Povorot.CheckedChanged
        If Povorot.Checked = True Then
            DopAngl.Visible = True : Label4.Visible = True
        Else
            DopAngl.Visible = False : Label4.Visible = False
        End If
    End Sub
    Private Sub DopAngl_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DopAngl.Click
        DopAngl.Text = ""
    End Sub
    ''' <summary>
    ''' Validates after every key, so a stray letter is replaced by 0 at once instead of only when
    ''' focus leaves.
    ''' </summary>
    Private Sub DopAngl_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DopAngl.KeyUp
        If Not IsNumeric(DopAngl.Text) Then
            DopAngl.Text = 0
        End If
    End Sub
    Private Sub DopAngl_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles DopAngl.LostFocus
        If Not IsNumeric(DopAngl.Text) Then
            DopAngl.Text = 0
        End If
    End Sub
    ''' <summary>
    ''' ShagSpr and its label appear only while Sprl is checked.
    ''' </summary>
    Private Sub Sprl_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Sprl.CheckedChanged
        If Sprl.Checked = True Then
            ShagSpr.Visible = True : Label6.Visible = True
        Else
            ShagSpr.Visible = False : Label6.Visible = False
        End If
    End Sub
    Private Sub ShagSpr_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ShagSpr.Click
        ShagSpr.Text = ""
    End Sub
    Private Sub ShagSpr_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ShagSpr.KeyUp
        If Not IsNumeric(ShagSpr.Text) Then
            ShagSpr.Text = 0
        End If
    End Sub
    Private Sub ShagSpr_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ShagSpr.LostFocus
        If Not IsNumeric(ShagSpr.Text) Then
            ShagSpr.Text = 0
        End If
    End Sub
    ''' <summary>
    ''' Hides the form, then pumps messages until the user selects exactly one Visio shape or the
    ''' 5-second timer sets exitFlag, which restores the placeholder and leaves vNamObjC empty.
    ''' </summary>
    Private Sub Sel_Ferst_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Sel_Ferst.Click
        ViAp.ActiveWindow.DeselectAll()
        ' Interval is overridden from the designer's 300 ms to 5000 ms, which sets how long the
        ' user has to click a shape.
        exitFlag = False : TMR.Interval = 5000 : TMR.Start() : Me.Hide()
        While ViAp.ActiveWindow.Selection.Count() <> 1
            If exitFlag = True Then
                vNamObjC = "" : PerObjText.BackColor = Color.LightGreen : PerObjText.Text = vNot_Sel : Me.Show() : Exit Sub
            Else
                ' DoEvents keeps the timer ticking and Visio's selection updating while the loop
                ' polls; without it the loop would never see either change.
                System.Windows.Forms.Application.DoEvents()
            End If
        End While
        ' With exactly one shape selected, PrimaryItem is that shape, and its name is stored
        ' rather than the object.
        vNamObjC = ViAp.ActiveWindow.Selection.PrimaryItem.Name : PerObjText.BackColor = Color.AntiqueWhite : PerObjText.Text = vNamObjC : TMR.Stop()
        ' Visio reports True as -1, so this branch is for 1-D shapes such as connectors, and it
        ' turns off the extra-rotation field and the centre-snap option for them.
        If visAcPg.Shapes(vNamObjC).OneD = -1 Then
            DopAngl.Enabled = False : ZacepC.Enabled = False : ZacepC.Checked = False
        Else
            DopAngl.Enabled = True : ZacepC.Enabled = True
        End If
        ViAp.ActiveWindow.DeselectAll() : Me.Show()
    End Sub
    ''' <summary>
    ''' Double-click forgets the first shape; Label6 is bound to the same handler.
    ''' </summary>
    Private Sub PerObjText_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles PerObjText.DoubleClick, Label6.DoubleClick
        vNamObjC = "" : PerObjText.Text = vNot_Sel : PerObjText.BackColor = Color.LightGreen
    End Sub
    ''' <summary>
    ''' Hovering highlights the stored shape in Visio by selecting it; if the name no longer
    ''' resolves on visAcPg, the lookup throws and the catch clears the stored name.
    ''' </summary>
    Private Sub PerObjText_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PerObjText.MouseMove, Label6.MouseMove
        If vNamObjC <> "" Then
            ViAp.ActiveWindow.DeselectAll()
            Try
                ViAp.ActiveWindow.Select(visAcPg.Shapes(vNamObjC), Visio.VisSelectArgs.visSelect)
            Catch
                vNamObjC = "" : PerObjText.Text = "Не выбран" : PerObjText.BackColor = Color.LightGreen
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Same wait-for-one-selection pattern as Sel_Ferst_Click, storing the centre shape name in
    ''' vNamCentrC and stopping the timer on both exits.
    ''' </summary>
    Public Sub Sel_Centr_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Sel_Centr.Click
        ViAp.ActiveWindow.DeselectAll()
        exitFlag = False : TMR.Interval = 5000 : TMR.Start() : Me.Hide()
        While ViAp.ActiveWindow.Selection.Count() <> 1
            If exitFlag = True Then
                vNamCentrC = "" : CentrObjText.BackColor = Color.LightGreen : CentrObjText.Text = vNot_Sel : Me.Show() : TMR.Stop() : Exit Sub
            Else
                System.Windows.Forms.Application.DoEvents()
            End If
        End While
        vNamCentrC = ViAp.ActiveWindow.Selection.PrimaryItem.Name
        CentrObjText.BackColor = Color.AntiqueWhite : CentrObjText.Text = vNamCentrC : TMR.Stop() : ViAp.ActiveWindow.DeselectAll() : Me.Show()
    End Sub
    Private Sub CentrObjText_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles CentrObjText.DoubleClick
        vNamCentrC = "" : CentrObjText.Text = vNot_Sel : CentrObjText.BackColor = Color.LightGreen
    End Sub
    ''' <summary>
    ''' Hover highlight for the centre shape, with the same reset when the shape has gone from the
    ''' page.
    ''' </summary>
    Private Sub CentrObjText_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles CentrObjText.MouseMove
        If vNamCentrC <> "" Then
            ViAp.ActiveWindow.DeselectAll()
            Try
                ViAp.ActiveWindow.Select(visAcPg.Shapes(vNamCentrC), Visio.VisSelectArgs.visSelect)
            Catch
                vNamCentrC = "" : CentrObjText.Text = "Не выбран" : CentrObjText.BackColor = Color.LightGreen
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Moving over the tab page drops any hover highlight; every exception is swallowed so a mouse
    ''' move never raises an error.
    ''' </summary>
    Private Sub Duga_arr_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Duga_arr.MouseMove
        Try
            ViAp.ActiveWindow.DeselectAll()
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' A full circle fixes the angle at 360, locks the field and hides the Po_chasjvoy checkbox.
    ''' </summary>
    Private Sub PoKrugu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PoKrugu.Click
        If PoKrugu.Checked = True Then
            UgolDugi.Text = 360 : UgolDugi.Enabled = False : Po_chasjvoy.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Arc mode suggests 180 and Shag mode suggests 15; both unlock the field and show the
    ''' Po_chasjvoy checkbox.
    ''' </summary>
    Private Sub PoDuge_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PoDuge.Click
        If PoDuge.Checked = True Then
            UgolDugi.Text = "180" : UgolDugi.Enabled = True : Po_chasjvoy.Visible = True
        End If
    End Sub
    Private Sub Shag_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Shag.Click
        If Shag.Checked = True Then
            UgolDugi.Text = "15" : UgolDugi.Enabled = True : Po_chasjvoy.Visible = True
        End If
    End Sub
    ''' <summary>
    ''' The build itself runs in Geometriya; this form only gathers the inputs and keeps vNamList
    ''' for undo.
    ''' </summary>
    Private Sub StartPoKrugu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StartPoKrugu.Click
        Geometriya.New_ArrayC()
    End Sub
    Private Sub UndoKr_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UndoKr.Click
        DelArr()
    End Sub
    ''' <summary>
    ''' Has no Handles clause; the designer wires it with AddHandler because SelFerstPR is a local
    ''' variable in InitializeComponent.
    ''' </summary>
    Private Sub SelFerstPR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Brings Visio's main window forward before waiting, then uses the same timed wait loop as
        ' the other pickers.
        ViAp.Window.Activate() : ViAp.ActiveWindow.DeselectAll()
        exitFlag = False : TMR.Interval = 5000 : TMR.Start() : Me.Hide()
        While ViAp.ActiveWindow.Selection.Count() <> 1
            If exitFlag = True Then
                vPerObjPr = "" : NamePerObjPR.BackColor = Color.LightGray : NamePerObjPR.Text = vNot_Sel : Me.Show() : TMR.Stop() : Exit Sub
            Else
                System.Windows.Forms.Application.DoEvents()
            End If
        End While
        TMR.Stop()
        vPerObjPr = ViAp.ActiveWindow.Selection.PrimaryItem.Name
        NamePerObjPR.BackColor = Color.AntiqueWhite : NamePerObjPR.Text = vPerObjPr : ViAp.ActiveWindow.DeselectAll()
        ' ResultIU returns Visio internal units (inches), so multiplying by 25.4 gives
        ' millimetres; a 1-inch-wide shape fills MegduCol with 25.4, so by default the spacing
        ' equals the shape's size.
        MegduCol.Text = visAcPg.Shapes(vPerObjPr)("Width").ResultIU * 25.4
        MegduStrok.Text = visAcPg.Shapes(vPerObjPr)("Height").ResultIU * 25.4
        ' For 1-D shapes the snap-to-first option is turned off and unchecked.
        If visAcPg.Shapes(vPerObjPr).OneD = -1 Then
            PrivyazPerPR.Enabled = False : PrivyazPerPR.Checked = False
        Else
            PrivyazPerPR.Enabled = True
        End If
        Me.Show()
    End Sub
    Private Sub NamePerObjPR_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles NamePerObjPR.DoubleClick
        vPerObjPr = "" : NamePerObjPR.Text = vNot_Sel : NamePerObjPR.BackColor = Color.LightGray
    End Sub
    Private Sub NamePerObjPR_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles NamePerObjPR.MouseMove
        ' Tested against the stored name rather than the label text, so hovering does nothing once
        ' the name is cleared.
        If vPerObjPr <> "" Then
            ViAp.ActiveWindow.DeselectAll()
            Try
                ViAp.ActiveWindow.Select(visAcPg.Shapes(vPerObjPr), Visio.VisSelectArgs.visSelect)
            Catch
                vPerObjPr = "" : NamePerObjPR.Text = "Не выбран" : NamePerObjPR.BackColor = Color.LightGray
            End Try
        End If
    End Sub
    Private Sub Pryam_arr_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Pryam_arr.MouseMove
        Try
            ViAp.ActiveWindow.DeselectAll()
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' Row and column counts use a "000" mask, so only up to three digits can be typed; leaving the
    ''' field empty restores 2.
    ''' </summary>
    Private Sub NambeRey_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NambeRey.Click
        NambeRey.Text = ""
    End Sub
    Private Sub NambeRey_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles NambeRey.LostFocus
        If NambeRey.Text = "" Then
            NambeRey.Text = 2
        End If
    End Sub
    Private Sub NambeCol_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NambeCol.Click
        NambeCol.Text = ""
    End Sub
    Private Sub NambeCol_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles NambeCol.LostFocus
        If NambeCol.Text = "" Then
            NambeCol.Text = 2
        End If
    End Sub
    Private Sub MegduStrok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MegduStrok.Click
        MegduStrok.Text = ""
    End Sub
    ''' <summary>
    ''' Spacing and shift fields follow the same rule as the arc fields: non-numeric or above
    ''' 1000000 becomes 0.
    ''' </summary>
    Private Sub MegduStrok_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles MegduStrok.LostFocus
        If Not IsNumeric(MegduStrok.Text) Then
            MegduStrok.Text = 0
        End If
        If MegduStrok.Text > 1000000 Then
            MegduStrok.Text = 0
        End If
    End Sub
    Private Sub MegduCol_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MegduCol.Click
        MegduCol.Text = ""
    End Sub
    Private Sub MegduCol_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles MegduCol.LostFocus
        If Not IsNumeric(MegduCol.Text) Then
            MegduCol.Text = 0
        End If
        If MegduCol.Text > 1000000 Then
            MegduCol.Text = 0
        End If
    End Sub
    Private Sub SdvigCol_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SdvigCol.Click
        SdvigCol.Text = ""
    End Sub
    Private Sub SdvigCol_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles SdvigCol.LostFocus
        If Not IsNumeric(SdvigCol.Text) Then
            SdvigCol.Text = 0
        End If
        If SdvigCol.Text > 1000000 Then
            SdvigCol.Text = 0
        End If
    End Sub
    Private Sub SdvigStrok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SdvigStrok.Click
        SdvigStrok.Text = ""
    End Sub
    Private Sub SdvigStrok_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles SdvigStrok.LostFocus
        If Not IsNumeric(SdvigStrok.Text) Then
            SdvigStrok.Text = 0
        End If
        If SdvigStrok.Text > 1000000 Then
            SdvigStrok.Text = 0
        End If
    End Sub
    Private Sub SozdatPR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SozdatPR.Click
        Geometriya.New_ArrayPr()
    End Sub
    Private Sub UndoPr_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UndoPr.Click
        DelArr()
    End Sub
    Private Sub TextT_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextT.DoubleClick
        TextT.Text = ""
    End Sub
    Private Sub Radius_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Radius.Click
        Radius.Text = ""
    End Sub
    ''' <summary>
    ''' The name is cleared before waiting, so a timeout leaves no stale centre and Start_TPD_Click
    ''' does nothing.
    ''' </summary>
    Private Sub SelectCentrT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelectCentrT.Click
        vNamCentrT = ""
        ViAp.ActiveWindow.DeselectAll()
        exitFlag = False : TMR.Interval = 5000 : TMR.Start() : Me.Hide()
        While ViAp.ActiveWindow.Selection.Count() <> 1
            If exitFlag = True Then
                vNamCentrT = "" : Label_Blink.BackColor = Color.Turquoise : Label_Blink.Text = vNot_Sel : Me.Show() : Exit Sub
            Else
                System.Windows.Forms.Application.DoEvents()
            End If
        End While
        vNamCentrT = ViAp.ActiveWindow.Selection.PrimaryItem.Name
        Label_Blink.BackColor = Color.AntiqueWhite : Label_Blink.Text = vNamCentrT : TMR.Stop()
        ViAp.ActiveWindow.DeselectAll() : Me.Show()
    End Sub
    Private Sub Label_Blink_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label_Blink.DoubleClick
        ViAp.ActiveWindow.DeselectAll()
        vNamCentrT = "" : Label_Blink.Text = vNot_Sel : Label_Blink.BackColor = Color.Turquoise
    End Sub
    ''' <summary>
    ''' Hover highlight for the text-centre shape, with the same reset when it no longer exists.
    ''' </summary>
    Private Sub Label_Blink_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Label_Blink.MouseMove
        If vNamCentrT <> "" Then
            ViAp.ActiveWindow.DeselectAll()
            Try
                ViAp.ActiveWindow.Select(visAcPg.Shapes(vNamCentrT), Visio.VisSelectArgs.visSelect)
            Catch
                vNamCentrT = "" : Label_Blink.Text = "Не выбран" : Label_Blink.BackColor = Color.Turquoise
            End Try
        End If
    End Sub
    Private Sub Text_po_duge_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Text_po_duge.MouseMove
        Try
            ViAp.ActiveWindow.DeselectAll()
        Catch
        End Try
    End Sub
    Private Sub Ugol_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Ugol.Click
        Ugol.Text = ""
    End Sub
    ''' <summary>
    ''' The text arc angle is capped at 360; anything larger or non-numeric becomes 0.
    ''' </summary>
    Private Sub Ugol_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Ugol.LostFocus
        If Not IsNumeric(Ugol.Text) Then
            Ugol.Text = 0
        End If
        If Ugol.Text > 360 Then
            Ugol.Text = 0
        End If
    End Sub
    ''' <summary>
    ''' Both radio buttons sit on Text_po_duge, so choosing S_shagom unchecks Po_duge and raises
    ''' this event; the ElseIf then sets the step default of 10 instead of the arc default of 160.
    ''' </summary>
    Private Sub Po_duge_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Po_duge.CheckedChanged
        If Po_duge.Checked = True Then
            Ugol.Text = 160 : Ugol.Enabled = True
        ElseIf S_shagom.Checked = True Then
            Ugol.Text = 10 : Ugol.Enabled = True
        End If
    End Sub
    Private Sub Radius_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Radius.LostFocus
        If Not IsNumeric(Radius.Text) Then
            Radius.Text = 0
        End If
        If Radius.Text > 1000000 Then
            Radius.Text = 0
        End If
    End Sub
    ''' <summary>
    ''' Text placement needs a centre shape; with vNamCentrT empty the click does nothing.
    ''' </summary>
    Private Sub Start_TPD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Start_TPD.Click
        If vNamCentrT <> "" Then
            Geometriya.New_Duga_Text()
        Else
            Exit Sub
        End If
    End Sub
    Private Sub UndoKrT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UndoKrT.Click
        ' Visio redraw is switched off (0) during the deletes and back on with -1; each delete has
        ' its own Try, so one failure cannot skip the restore.
        ViAp.ScreenUpdating = 0
        ' Walks from index 0 to Length-2 and skips entries equal to 0; for a list of length 5 it
        ' tries indices 0 to 3, and the last slot is never deleted.
        For vN = 0 To vNamList.Length - 2
            If vNamList(vN) <> Nothing Then
                Try
                    visAcPg.Shapes.ItemFromID(vNamList(vN)).Delete()
                Catch
                End Try
            End If
        Next
        ' ReDim back to one element marks the batch as gone, so the undo controls stay hidden on
        ' later activations and the progress bar returns to 0.
        ReDim vNamList(0) : UndoKr.Visible = False : UndoPr.Visible = False : Skolkosozdano.Visible = False : UndoKrT.Visible = False : PB.Value = 0
        ViAp.ScreenUpdating = -1
    End Sub
    ''' <summary>
    ''' Shared by the grid and arc undo buttons; unlike UndoKrT_Click it starts at index 1 and has
    ''' no zero check, so for a list of length 5 it deletes IDs at indices 1 to 3.
    ''' </summary>
    Private Sub DelArr()
        ViAp.ScreenUpdating = 0
        For vN = 1 To vNamList.Length - 2
            Try
                ' ItemFromID throws if the shape was already deleted by hand; the empty catch lets
                ' the loop go on to the rest.
                visAcPg.Shapes.ItemFromID(vNamList(vN)).Delete()
            Catch
            End Try
        Next
        ReDim vNamList(0) : UndoKr.Visible = False : UndoPr.Visible = False : Skolkosozdano.Visible = False : UndoKrT.Visible = False : PB.Value = 0
        ViAp.ScreenUpdating = -1
    End Sub
    ''' <summary>
    ''' Only raises exitFlag; the waiting loop sees it on its next pass after DoEvents and gives up
    ''' the selection.
    ''' </summary>
    Public Sub TMR_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TMR.Tick
        exitFlag = True
    End Sub
End Class
