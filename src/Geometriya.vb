Imports Visio = Microsoft.Office.Interop.Visio

Module Geometriya
    ''' <summary>
    ''' Attaches to an already running Visio instance through COM when the module is first used;
    ''' every routine below draws through this shared application object.
    ''' </summary>
    Public ViAp As Visio.Application = GetObject(, "Visio.Application")
    ''' <summary>
    ''' The active page, read again on every use, so all three routines draw on the page that the
    ''' active window shows and whose selection they write to.
    ''' </summary>
    Public ReadOnly Property visAcPg As Visio.Page
        Get
            Return ViAp.ActivePage
        End Get
    End Property
    ''' <summary>
    ''' Creates Shtuk-1 copies of the shape named vNamObjC around the centre shape vNamCentrC, so
    ''' that together with the original there are Shtuk items. One of three branches runs: a 1D
    ''' shape whose two endpoints are rotated; a 1D shape that is moved by its pin but keeps its
    ''' direction; or a 2D shape placed by pin, with optional spiral growth, linking to the centre
    ''' and rotation. The angular step Shag grows after every copy according to the chosen mode, and
    ''' each new shape's ID goes into vNamList.
    ''' </summary>
    Public Sub New_ArrayC()

        ' DopAngliz starts at the extra-angle value and grows by that same value after every copy,
        ' so copy i gets i times the extra angle on top of its step rotation.
        Dim Shag, a, resX, resY As Double, DopAngliz As Double = Val(Array.DopAngl.Text)

        Dim AngZ, Z_X, Z_Y, P As Double, PZ1 As Double = 0
        Dim ZX, L As Double, Shtuk As Integer = Val(Array.Shtuk.Text)
        Dim Pin_X, Pin_Y, End_X, End_Y, ZAZA_X, ZAZA_Y, Vis_X, Vis_Y, LU, LK, RoU As Double, D As String, Dolgota As Boolean = False


        ' The work needs an object, a centre and a count of at least two; with fewer, the routine
        ' does nothing.
        If Not (Array.vNamObjC = "" Or Array.vNamCentrC = "" Or Array.Shtuk.Text < 2) Then
            Array.UndoKr.Visible = False
            Array.UndoPr.Visible = False
            Array.UndoKrT.Visible = False
            Array.Skolkosozdano.Visible = False
            ' In COM a Boolean True comes back as -1, so this picks out 1D shapes, which are
            ' placed by their begin and end points rather than by the pin alone.
            If visAcPg.Shapes(Array.vNamObjC).OneD = -1 Then
                Dolgota = True
            End If


            ' Slots 1 to Shtuk-1 receive the IDs of the copies; slot 0 and the last slot are never
            ' filled here.
            ReDim Array.vNamList(Shtuk)
            ' A clockwise choice negates the total angle, because positive angles run
            ' counter-clockwise in page coordinates.
            If Array.Po_chasjvoy.Checked = True Then
                a = Array.UgolDugi.Text * -1
            Else
                a = Array.UgolDugi.Text
            End If

            ' The loops below report i from 1 to Shtuk-1, which is why the maximum is one less
            ' than the count.
            Array.PB.Maximum = Shtuk - 1


            ' With the show-construction option on, the user sees each copy appear; drawing is
            ' still switched off around every Drop below and set back afterwards.
            If Array.Show_Str_C.Checked = True Then

                ViAp.ScreenUpdating = True
            Else

                ViAp.ScreenUpdating = False
            End If
            ' The centre's pin is read with unit code 70, and every later formula built from it
            ' carries an "mm" suffix, so all distances in this routine share that unit.
            Z_X = visAcPg.Shapes(Array.vNamCentrC).Cells("PinX").Result(70)
            Z_Y = visAcPg.Shapes(Array.vNamCentrC).Cells("PinY").Result(70)
            ' Initial step: full-circle mode splits the angle into Shtuk equal parts (360/6 gives
            ' 60°), while fixed-step mode uses the angle as it is.
            If Array.Shag.Checked = False Then
                Shag = a / Shtuk
            Else
                Shag = a
            End If
            ' Arc mode overrides the choices above and spreads Shtuk items over the arc with both
            ' ends included: 90° with 4 items gives 30°, so the copies land at 30°, 60° and 90°
            ' and the original sits at 0°.
            If Array.PoDuge.Checked = True Then
                Shag = a / (Shtuk - 1)
            End If

            ' Rotated 1D case: each endpoint is turned about the centre on its own circle, so the
            ' line keeps its length and its direction relative to the centre.
            If Dolgota = True And Array.Povorot.Checked = True Then
                ZAZA_X = visAcPg.Shapes(Array.vNamObjC).Cells("BeginX").Result(70)
                ZAZA_Y = visAcPg.Shapes(Array.vNamObjC).Cells("BeginY").Result(70)
                Vis_X = visAcPg.Shapes(Array.vNamObjC).Cells("EndX").Result(70)
                Vis_Y = visAcPg.Shapes(Array.vNamObjC).Cells("EndY").Result(70)
                Pin_X = visAcPg.Shapes(Array.vNamObjC).Cells("PinX").Result(70)
                Pin_Y = visAcPg.Shapes(Array.vNamObjC).Cells("PinY").Result(70)
                End_X = ZAZA_X - Z_X
                End_Y = ZAZA_Y - Z_Y
                LK = Vis_X - Z_X
                LU = Vis_Y - Z_Y

                ' RoU and L are the distances from the centre to the begin point and to the end
                ' point; AngZ and ZX are their polar angles in degrees.
                RoU = Math.Sqrt((End_X * End_X) + (End_Y * End_Y))
                L = Math.Sqrt((LK * LK) + (LU * LU))

                ' An endpoint lying on the centre has no defined direction, so its angle is taken
                ' as 0 and its radius of 0 keeps it on the centre.
                If RoU = 0 Then
                    AngZ = 0
                    ZX = 180 / Math.PI * Math.Atan2(LU, LK)
                ElseIf L = 0 Then
                    ZX = 0
                    AngZ = 180 / Math.PI * Math.Atan2(End_Y, End_X)
                Else
                    AngZ = 180 / Math.PI * Math.Atan2(End_Y, End_X)
                    ZX = 180 / Math.PI * Math.Atan2(LU, LK)
                End If


                If PZ1 < 0 Then
                    PZ1 = 360 + PZ1
                End If

                ' Polar angles are turned into radians and back into offsets from the centre for
                ' both endpoints; for example, a begin point at 0° and 40 mm with a 60° step lands
                ' at (20, 34.64) relative to the centre.
                For i = 1 To Shtuk - 1

                    P = Math.PI / 180 * (AngZ + Shag)

                    Dim P2 As Double = Math.PI / 180 * (ZX + Shag)

                    ZAZA_X = Math.Cos(P) * RoU
                    Vis_X = Math.Cos(P2) * L
                    ZAZA_Y = Math.Sin(P) * RoU
                    Vis_Y = Math.Sin(P2) * L

                    ' Drawing is switched off for the drop and the four cell writes, so the copy
                    ' never shows at its temporary place on screen.
                    ViAp.ScreenUpdating = False
                    With visAcPg
                        ' Drop takes its position in inches, hence the division by 25.4; the
                        ' endpoint formulas then move the copy to its real place in millimetres.
                        D = .Drop(.Shapes(Array.vNamObjC), (Pin_X / 25.4), (Pin_Y / 25.4)).Name
                        .Shapes(D).Cells("BeginX").FormulaForce = ZAZA_X + Z_X & "mm"
                        .Shapes(D).Cells("EndX").FormulaForce = Vis_X + Z_X & "mm"
                        .Shapes(D).Cells("BeginY").FormulaForce = ZAZA_Y + Z_Y & "mm"
                        .Shapes(D).Cells("EndY").FormulaForce = Vis_Y + Z_Y & "mm"
                    End With
                    If Array.Show_Str_C.Checked = True Then
                        ViAp.ScreenUpdating = True
                    Else
                        ViAp.ScreenUpdating = False
                    End If
                    ' The step grows by the same amount that was used to set it up, so copy i sits
                    ' at i times the step; if none of the three modes is checked, every copy gets
                    ' the same step.
                    If Array.PoKrugu.Checked = True Then
                        Shag = Shag + (a / Shtuk)
                    ElseIf Array.Shag.Checked = True Then
                        Shag = Shag + a
                    ElseIf Array.PoDuge.Checked = True Then
                        Shag = Shag + a / (Shtuk - 1)
                    End If
                    ' Each copy's ID is stored under its loop index, and the progress bar follows
                    ' that index.
                    Array.vNamList(i) = visAcPg.Shapes(D).ID
                    Array.PB.Value = i
                Next
            End If
            ' Unrotated 1D case: only the pin moves around the centre, and the line keeps its
            ' original direction and length.
            If Dolgota = True And Array.Povorot.Checked = False Then
                Pin_X = visAcPg.Shapes(Array.vNamObjC).Cells("PinX").Result(70)
                Pin_Y = visAcPg.Shapes(Array.vNamObjC).Cells("PinY").Result(70)
                ' End_X and End_Y hold the offset from the pin to the end point, taken from the
                ' original shape.
                End_X = visAcPg.Shapes(Array.vNamObjC).Cells("EndX").Result(70) - visAcPg.Shapes(Array.vNamObjC).Cells("PinX").Result(70)
                End_Y = visAcPg.Shapes(Array.vNamObjC).Cells("EndY").Result(70) - visAcPg.Shapes(Array.vNamObjC).Cells("PinY").Result(70)
                ZAZA_X = Pin_X - Z_X
                ZAZA_Y = Pin_Y - Z_Y
                ' PZ1 is the pin's polar angle about the centre, shifted into 0–360; a pin on the
                ' centre gives an angle of 0.
                RoU = Math.Sqrt((ZAZA_X * ZAZA_X) + (ZAZA_Y * ZAZA_Y))

                If RoU = 0 Then
                    PZ1 = 0
                Else
                    PZ1 = 180 / Math.PI * Math.Atan2(ZAZA_Y, ZAZA_X)
                End If

                If PZ1 < 0 Then
                    PZ1 = 360 + PZ1
                End If


                ' The rotated pin position is Vis_X/Vis_Y plus the centre; the begin and end
                ' points are set at minus and plus the saved end offset around it, so every copy
                ' stays parallel to the original.
                For i = 1 To Shtuk - 1

                    P = Math.PI / 180 * (PZ1 + Shag)
                    Vis_Y = Math.Sin(P) * RoU
                    Vis_X = Math.Cos(P) * RoU
                    ViAp.ScreenUpdating = False
                    With visAcPg
                        D = .Drop(.Shapes(Array.vNamObjC), (Pin_X / 25.4), (Pin_Y / 25.4)).Name
                        resX = Vis_X + Z_X - End_X
                        resY = Vis_Y + Z_Y - End_Y

                        Dim resXu, resYu As Double

                        resXu = Vis_X + Z_X + End_X
                        resYu = Vis_Y + Z_Y + End_Y

                        .Shapes(D).Cells("BeginX").FormulaForce = resX & "mm"
                        .Shapes(D).Cells("BeginY").FormulaForce = resY & "mm"
                        .Shapes(D).Cells("EndX").FormulaForce = resXu & "mm"
                        .Shapes(D).Cells("EndY").FormulaForce = resYu & "mm"
                    End With
                    If Array.PoKrugu.Checked = True Then
                        Shag = Shag + (a / Shtuk)
                    ElseIf Array.Shag.Checked = True Then
                        Shag = Shag + a
                    ElseIf Array.PoDuge.Checked = True Then
                        Shag = Shag + a / (Shtuk - 1)
                    End If
                    If Array.Show_Str_C.Checked = True Then
                        ViAp.ScreenUpdating = True
                    Else
                        ViAp.ScreenUpdating = False
                    End If
                    Array.vNamList(i) = visAcPg.Shapes(D).ID
                    Array.PB.Value = i
                Next
            End If
            ' 2D case: each copy is dropped, then moved by its pin to the rotated position, and
            ' may be rotated and linked to the centre.
            If Dolgota = False Then
                Pin_X = visAcPg.Shapes(Array.vNamObjC).Cells("PinX").Result(70)
                Pin_Y = visAcPg.Shapes(Array.vNamObjC).Cells("PinY").Result(70)
                ZAZA_X = Pin_X - Z_X
                ZAZA_Y = Pin_Y - Z_Y

                RoU = Math.Sqrt((ZAZA_X * ZAZA_X) + (ZAZA_Y * ZAZA_Y))

                ' Spiral increment in millimetres; it is added to the radius before each copy is
                ' placed, so with a radius of 50 and an increment of 5 the copies sit at 55, 60,
                ' 65 and so on.
                Dim rz As Double = Array.ShagSpr.Text

                If RoU = 0 Then
                    PZ1 = 0
                Else
                    PZ1 = 180 / Math.PI * Math.Atan2(ZAZA_Y, ZAZA_X)
                End If

                If PZ1 < 0 Then
                    PZ1 = 360 + PZ1
                End If


                ' Linking ties the original's pin to the centre's pin through a formula that keeps
                ' its current offset, so moving the centre moves the original as well.
                If Array.ZacepC.Checked = True Then

                    visAcPg.Shapes(Array.vNamObjC).Cells("PinX").FormulaForce = Array.vNamCentrC & "!PinX+" & ZAZA_X & "mm"
                    visAcPg.Shapes(Array.vNamObjC).Cells("PinY").FormulaForce = Array.vNamCentrC & "!PinY+" & ZAZA_Y & "mm"
                End If


                ' Same polar placement as above, but in this branch the pin offset is converted to
                ' inches before it is written as a bare number.
                For i As Integer = 1 To Shtuk - 1

                    P = Math.PI * (PZ1 + Shag) / 180

                    If Array.Sprl.Checked = True Then RoU += rz

                    ' resX/resY are the offset from the centre, used in linked formulas;
                    ' resXu/resYu are absolute page positions, used when there is no link.
                    resX = Math.Cos(P) * RoU / 25.4
                    resY = Math.Sin(P) * RoU / 25.4

                    Dim resXu, resYu As Double

                    resXu = (Math.Cos(P) * RoU + Z_X) / 25.4
                    resYu = (Math.Sin(P) * RoU + Z_Y) / 25.4

                    ViAp.ScreenUpdating = False
                    With visAcPg


                        ' The drop position does not matter here, because the pin is overwritten
                        ' straight afterwards.
                        D = .Drop(.Shapes(Array.vNamObjC), 0, 0).Name


                        .Shapes(D).Cells("PinX").FormulaForce = resXu
                        .Shapes(D).Cells("PinY").FormulaForce = resYu
                        ' When linking is on, the absolute pin set just before is replaced by a
                        ' formula relative to the centre, so the copies follow the centre when it
                        ' moves.
                        If Array.ZacepC.Checked = True Then
                            .Shapes(D).Cells("PinX").FormulaForce = Array.vNamCentrC & "!PinX +" & resX
                            .Shapes(D).Cells("PinY").FormulaForce = Array.vNamCentrC & "!PinY +" & resY
                        End If

                        ' The new angle adds the accumulated step and the extra angle to the
                        ' copy's inherited angle, so every copy faces the centre the same way the
                        ' original does.
                        If Array.Povorot.Checked = True Then
                            .Shapes(D).Cells("Angle").FormulaForce = Shag + visAcPg.Shapes(D).Cells("Angle").Result(81) + DopAngliz & "deg"
                        End If
                        ' The extra angle is raised after use: with 5 entered, copy 1 gets +5,
                        ' copy 2 gets +10, copy 3 gets +15.
                        DopAngliz = DopAngliz + Val(Array.DopAngl.Text)
                        If Array.PoKrugu.Checked = True Then
                            Shag = Shag + (a / Shtuk)
                        ElseIf Array.Shag.Checked = True Then
                            Shag = Shag + a
                        ElseIf Array.PoDuge.Checked = True Then
                            Shag = Shag + a / (Shtuk - 1)
                        End If
                        If Array.Show_Str_C.Checked = True Then
                            ViAp.ScreenUpdating = True
                        Else
                            ViAp.ScreenUpdating = False
                        End If
                        Array.vNamList(i) = visAcPg.Shapes(D).ID
                        Array.PB.Value = i

                    End With
                Next

            End If


            ' Shows the undo button for the circular array and a count taken from the list's
            ' length.
            If Array.vNamList.Length > 1 Then
                Array.UndoKr.Visible = True
                Array.Skolkosozdano.Visible = True
                Array.Skolkosozdano.Text = "Создано объектов: " & Array.vNamList.Length - 2 & " шт."
            End If
            ' Drops clear the selection left by the last drop, and the screen is always updated
            ' again at the end, whichever option was chosen.
            ViAp.ActiveWindow.DeselectAll()
            ViAp.ScreenUpdating = True

        End If

    End Sub

    ''' <summary>
    ''' Builds a rectangular grid from the shape named vPerObjPr. Each row gets ShtukC-1 copies
    ''' shifted by the column spacing in X and the column offset in Y; after every row except the
    ''' last, the row start moves by the row offset in X and the row spacing in Y, and one more copy
    ''' is placed there. The total is ShtukR*(ShtukC-1)+(ShtukR-1) = ShtukR*ShtukC-1; for 3×4 that
    ''' gives 9+2 = 11 copies.
    ''' </summary>
    Public Sub New_ArrayPr()

        Dim ShtukR, ShtukC As Integer


        Dim PinPX As Double = 0, PinPY As Double = 0, PosledPinPX As Double = 0, PosledPinPY As Double = 0
        Dim n As Integer = 1, Imya As String, TrPinX As Double, TrPinY As Double
        Dim PTrPinX As Double = 0, PTrPinY As Double = 0, PTrEndX As Double = 0, PTrEndY As Double = 0
        Dim Dolgota As Boolean = False
        ' With no source shape chosen, the routine does nothing at all.
        If Array.vPerObjPr <> "" Then

            If Array.HideStroy.Checked = True Then
                ViAp.ScreenUpdating = True
            Else
                ViAp.ScreenUpdating = False
            End If

            ' The row and column counts come straight from the text boxes through implicit
            ' conversion.
            ShtukR = Array.NambeRey.Text

            ShtukC = Array.NambeCol.Text

            ' The maximum equals the number of copies made, since the original takes up one cell
            ' of the grid.
            Array.PB.Maximum = (ShtukR * ShtukC) - 1

            Dim A1, B1, C1, D1 As Double


            ' The four spacings are entered in millimetres and converted to inches, which are the
            ' internal units that ResultIU returns and that bare numbers in FormulaForce use.
            A1 = Array.MegduStrok.Text / 25.4

            B1 = Array.MegduCol.Text / 25.4
            C1 = Array.SdvigStrok.Text / 25.4
            D1 = Array.SdvigCol.Text / 25.4
            ' Indices 1 to ShtukR*ShtukC-1 receive the IDs, and n counts them across all rows.
            ReDim Array.vNamList(ShtukR * ShtukC)
            ' A 1D shape is moved through its four endpoint cells; a 2D shape is moved through its
            ' pin.
            If visAcPg.Shapes(Array.vPerObjPr).OneD = -1 Then
                Dolgota = True
            End If
            If Dolgota = True Then
                PTrPinX = visAcPg.Shapes(Array.vPerObjPr).Cells("BeginX").ResultIU
                PTrPinY = visAcPg.Shapes(Array.vPerObjPr).Cells("BeginY").ResultIU
                PTrEndX = visAcPg.Shapes(Array.vPerObjPr).Cells("EndX").ResultIU
                PTrEndY = visAcPg.Shapes(Array.vPerObjPr).Cells("EndY").ResultIU
            Else
                PinPX = visAcPg.Shapes(Array.vPerObjPr).Cells("PinX").ResultIU
                PinPY = visAcPg.Shapes(Array.vPerObjPr).Cells("PinY").ResultIU
                PosledPinPX = PinPX
                PosledPinPY = PinPY
            End If

            ' A 1×1 grid would create nothing, so at least one of the counts must be above one.
            If Array.vPerObjPr <> "" And ShtukR + ShtukC > 2 Then

                ' PTr… and PinP… hold the position of the current row's start, which advances row
                ' by row; PosledPinP… keeps the original's pin for working out offsets.
                For ShtR As Integer = 1 To ShtukR
                    ' Column copies start at ShtC = 1 because the row's start shape already fills
                    ' column 0.
                    For ShtC As Integer = 1 To ShtukC - 1
                        If Dolgota = True Then
                            With visAcPg
                                ViAp.ScreenUpdating = False
                                Imya = .Drop(.Shapes(Array.vPerObjPr), 0, 0).Name
                                If Array.HideStroy.Checked = True Then
                                    ViAp.ScreenUpdating = True
                                Else
                                    ViAp.ScreenUpdating = False
                                End If

                                .Shapes(Imya).Cells("BeginX").FormulaForce = PTrPinX + (ShtC * B1)
                                .Shapes(Imya).Cells("BeginY").FormulaForce = PTrPinY + (ShtC * D1)
                                .Shapes(Imya).Cells("EndX").FormulaForce = PTrEndX + (ShtC * B1)
                                .Shapes(Imya).Cells("EndY").FormulaForce = PTrEndY + (ShtC * D1)
                            End With

                        Else
                            ' TrPin is the target pin in inches: the row start plus ShtC times the
                            ' column step.
                            TrPinX = PinPX + (ShtC * B1)
                            TrPinY = PinPY + (ShtC * D1)
                            With visAcPg
                                ViAp.ScreenUpdating = False
                                Imya = .Drop(.Shapes(Array.vPerObjPr), TrPinX, TrPinY).Name
                                If Array.HideStroy.Checked = True Then
                                    ViAp.ScreenUpdating = True
                                Else
                                    ViAp.ScreenUpdating = False
                                End If

                                ' The pin is set as the original's current pin plus its offset
                                ' from the original's starting pin, so the result does not depend
                                ' on where Drop put the copy.
                                .Shapes(Imya).Cells("PinX").FormulaForce = .Shapes(Array.vPerObjPr).Cells("PinX").ResultIU + (TrPinX - PosledPinPX)
                                .Shapes(Imya).Cells("PinY").FormulaForce = .Shapes(Array.vPerObjPr).Cells("PinY").ResultIU + (TrPinY - PosledPinPY)

                                ' Linking replaces the number with a formula on the original's
                                ' pin, so the whole grid follows when the original moves.
                                If Array.PrivyazPerPR.Checked = True Then
                                    .Shapes(Imya).Cells("PinX").FormulaForce = Array.vPerObjPr & "!PinX" & "+(" & TrPinX - PosledPinPX & ")"
                                    .Shapes(Imya).Cells("PinY").FormulaForce = Array.vPerObjPr & "!PinY" & "+(" & TrPinY - PosledPinPY & ")"
                                End If

                            End With
                        End If
                        Array.vNamList(n) = visAcPg.Shapes(Imya).ID
                        Array.PB.Value = n
                        n += 1
                    Next
                    ' The last row adds no new row start, which keeps the count at
                    ' ShtukR*ShtukC-1.
                    If Not ShtR = ShtukR Then
                        If Dolgota = True Then
                            PTrPinX = PTrPinX + C1
                            PTrPinY = PTrPinY + A1
                            PTrEndX = PTrEndX + C1
                            PTrEndY = PTrEndY + A1
                        Else
                            PinPX = PinPX + C1
                            PinPY = PinPY + A1
                        End If
                        ' Places the first item of the next row at the shifted start position,
                        ' using the same method as the column copies.
                        With visAcPg
                            If Dolgota = True Then
                                Imya = .Drop(.Shapes(Array.vPerObjPr), 0, 0).Name
                                .Shapes(Imya).Cells("BeginX").FormulaForce = PTrPinX
                                .Shapes(Imya).Cells("BeginY").FormulaForce = PTrPinY
                                .Shapes(Imya).Cells("EndX").FormulaForce = PTrEndX
                                .Shapes(Imya).Cells("EndY").FormulaForce = PTrEndY
                            Else
                                Imya = .Drop(.Shapes(Array.vPerObjPr), PinPX, PinPY).Name
                                .Shapes(Imya).Cells("PinX").FormulaForce = .Shapes(Array.vPerObjPr).Cells("PinX").ResultIU + (PinPX - PosledPinPX)
                                .Shapes(Imya).Cells("PinY").FormulaForce = .Shapes(Array.vPerObjPr).Cells("PinY").ResultIU + (PinPY - PosledPinPY)
                                If Array.PrivyazPerPR.Checked = True Then
                                    .Shapes(Imya).Cells("PinX").FormulaForce = Array.vPerObjPr & "!PinX" & "+(" & PinPX - PosledPinPX & ")"
                                    .Shapes(Imya).Cells("PinY").FormulaForce = Array.vPerObjPr & "!PinY" & "+(" & PinPY - PosledPinPY & ")"
                                End If
                            End If
                            Array.vNamList(n) = visAcPg.Shapes(Imya).ID
                            Array.PB.Value = n
                            n += 1
                        End With
                    End If
                Next
            End If

            ' The count shown is the list's length minus two.
            If Array.vNamList.Length > 1 Then
                Array.UndoPr.Visible = True

                Array.Skolkosozdano.Visible = True
                Array.Skolkosozdano.Text = "Создано объектов: " & Array.vNamList.Length - 2 & " шт."
            End If
            ViAp.ScreenUpdating = True
            ViAp.ActiveWindow.DeselectAll()


        End If
    End Sub

    ''' <summary>
    ''' Lays the text in TextT along an arc around the shape vNamCentrT, one letter per shape. The
    ''' first letter is drawn as a bare text box at the arc's start, and every later letter is a
    ''' duplicate of it, moved, rotated tangent to the arc and given its own character. The arc is
    ''' centred on the vertical through the centre, and spaces leave gaps without making shapes.
    ''' </summary>
    Public Sub New_Duga_Text()
        Dim Radius As Double = Array.Radius.Text / 25.4, HVOST, T As String, Centr_X, Centr_Y, RazvXU As Double
        Dim UgolMemyT, UgolMegduT, ZAZA, ZAZA_X, ZAZA_Y As Double


        Dim ImyaShablona As String
        ' Leading spaces are removed first, so the first letter is always a visible character.
        HVOST = LTrim(Array.TextT.Text)
        ' One slot for each character, including spaces, even though no shape is made for a space.
        ReDim Array.vNamList(Len(HVOST))
        ' Every space is swapped for a marker character, so the LTrim calls that pop letters below
        ' cannot swallow spaces inside the text.
        HVOST = Replace(HVOST, " ", Chr(128), 1)


        Dim LiTe As Integer = Len(HVOST)
        UgolMemyT = Array.Ugol.Text
        ' At least two characters and a positive radius are needed; otherwise nothing is drawn.
        If Array.vNamCentrT > "" And LiTe > 1 And Radius > 0 Then
            Centr_X = visAcPg.Shapes(Array.vNamCentrT).Cells("PinX").Result(0)
            Centr_Y = visAcPg.Shapes(Array.vNamCentrT).Cells("PinY").Result(0)
            ' Spread mode divides the total angle between the letters; step mode uses it per
            ' letter. RazvXU is the start angle, set so the run sits evenly around 90°: 90° over 4
            ' letters gives 30° steps starting at 135°, so the letters fall at 135, 105, 75 and
            ' 45°.
            If Array.S_shagom.Checked = False Then

                UgolMegduT = UgolMemyT / (LiTe - 1)
                RazvXU = UgolMemyT / 2 + 90
            Else

                UgolMegduT = UgolMemyT
                RazvXU = (UgolMemyT * (LiTe - 1)) / 2 + 90
            End If


            ' Converts the start angle to radians and then to an offset on the circle, in inches
            ' because the radius was divided by 25.4.
            ZAZA = Math.PI / 180 * RazvXU
            ZAZA_Y = Math.Sin(ZAZA) * Radius
            ZAZA_X = Math.Cos(ZAZA) * Radius
            ' Takes the first character, then overwrites it with a space and trims that space
            ' away, which pops one character off HVOST.
            T = Microsoft.VisualBasic.Left(HVOST, 1)

            Mid(HVOST, 1) = " "
            HVOST = LTrim(HVOST)


            ' A 1×1 rectangle with no line, no fill and no margins, sized to its text by guarded
            ' formulas, serves as the letter template.
            Dim Shablon As Visio.Shape = visAcPg.DrawRectangle(0, 0, 1, 1)
            Shablon.Cells("LinePattern").Formula = 0
            Shablon.Cells("FillPattern").Formula = 0
            Shablon.Cells("LeftMargin").Formula = 0
            Shablon.Cells("RightMargin").Formula = 0
            Shablon.Cells("TopMargin").Formula = 0
            Shablon.Cells("BottomMargin").Formula = 0

            Shablon.Text = T
            Shablon.Cells("Width").Formula = "GUARD(Char.Size)"
            Shablon.Cells("Height").Formula = "GUARD(Char.Size)"
            Shablon.Cells("VerticalAlign").Formula = 1

            Shablon.Cells("PinX").Formula = Centr_X + ZAZA_X
            Shablon.Cells("PinY").Formula = Centr_Y + ZAZA_Y
            ' The angle is written as a bare number, which the cell reads as radians; subtracting
            ' 90° turns the letter along the tangent, so it stands upright at the top of the arc.
            Shablon.Cells("Angle").FormulaForce = ((RazvXU - 90) * (Math.PI / 180))
            ' The code relies on the newly drawn shape being the primary item of the selection.
            If Array.Snap_T.Checked = True Then
                ViAp.ActiveWindow.Selection.PrimaryItem.Cells("PinX").FormulaForce = Array.vNamCentrT & "!PinX+" & ZAZA_X
                ViAp.ActiveWindow.Selection.PrimaryItem.Cells("PinY").FormulaForce = Array.vNamCentrT & "!PinY+" & ZAZA_Y
            End If
            ' The first letter's ID goes into slot 0, so slots 0 to LiTe-1 hold all the letters.
            Array.vNamList(0) = ViAp.ActiveWindow.Selection.PrimaryItem.ID
            ImyaShablona = Shablon.Name

            ' UgolMegduT starts at one step and grows after every character, so character i sits
            ' at RazvXU minus i steps.
            For i As Integer = 1 To LiTe - 1
                T = Microsoft.VisualBasic.Left(HVOST, 1)
                Mid(HVOST, 1) = " "
                HVOST = LTrim(HVOST)
                ' A space marker creates no shape, but the angle still advances below, which
                ' leaves a gap in the arc; its slot in vNamList stays unset.
                If T = Chr(128) Then
                Else

                    ZAZA = Math.PI / 180 * (RazvXU - UgolMegduT)
                    ZAZA_Y = Math.Sin(ZAZA) * Radius
                    ZAZA_X = Math.Cos(ZAZA) * Radius


                    ' Duplicating the template keeps its formatting; the code relies on the
                    ' duplicate becoming the selection's primary item for the writes that follow.
                    visAcPg.Shapes(ImyaShablona).Duplicate()
                    ViAp.ActiveWindow.Selection.PrimaryItem.Cells("PinX").FormulaForce = Centr_X + ZAZA_X
                    ViAp.ActiveWindow.Selection.PrimaryItem.Cells("PinY").FormulaForce = Centr_Y + ZAZA_Y
                    ViAp.ActiveWindow.Selection.PrimaryItem.Cells("Angle").FormulaForce = ((RazvXU - UgolMegduT - 90) * (Math.PI / 180))

                    ViAp.ActiveWindow.Selection.PrimaryItem.Text = T
                    If Array.Snap_T.Checked = True Then
                        ViAp.ActiveWindow.Selection.PrimaryItem.Cells("PinX").FormulaForce = Array.vNamCentrT & "!PinX+" & ZAZA_X
                        ViAp.ActiveWindow.Selection.PrimaryItem.Cells("PinY").FormulaForce = Array.vNamCentrT & "!PinY+" & ZAZA_Y
                    End If
                    Array.vNamList(i) = ViAp.ActiveWindow.Selection.PrimaryItem.ID
                    ViAp.ActiveWindow.DeselectAll()
                End If
                ' The step is added here for spaces as well, so that letter spacing stays even
                ' across the gaps.
                If Array.S_shagom.Checked = False Then
                    UgolMegduT = UgolMegduT + (UgolMemyT / (LiTe - 1))
                Else
                    UgolMegduT += UgolMemyT
                End If
            Next
        End If
        ' The count is of the slots that hold a letter's ID; spaces and undrawn text leave theirs 0.
        Dim Sozdano As Integer = Array.vNamList.Count(Function(ID) ID <> 0)
        If Sozdano > 0 Then
            Array.UndoKrT.Visible = True
            Array.Skolkosozdano.Visible = True
            Array.Skolkosozdano.Text = "Создано объектов: " & Sozdano & " шт."
        End If
    End Sub


End Module
