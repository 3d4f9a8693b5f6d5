''' <summary>
''' The rules that the form's fields and switches keep, which the three tabs rest on.
''' </summary>
<Collection("Program")>
Public Class FieldTests
    <Fact>
    Public Sub AClickClearsAField()
        Run(Sub()
                ' A single click empties each of these fields, numeric ones included; TextT clears
                ' on a double-click instead.
                For Each field As Control In {Form.UgolDugi, Form.Shtuk, Form.DopAngl, Form.ShagSpr, Form.NambeRey, Form.NambeCol,
                                              Form.MegduStrok, Form.MegduCol, Form.SdvigCol, Form.SdvigStrok, Form.Radius, Form.Ugol}
                    field.Text = "7"
                    Raise(field, "Click")
                    Assert.Equal("", field.Text)
                Next
                Form.TextT.Text = "Текст"
                Raise(Form.TextT, "DoubleClick")
                Assert.Equal("", Form.TextT.Text)
            End Sub)
    End Sub

    <Fact>
    Public Sub LeavingAFieldPutsBackANumberWithinItsBound()
        ' Text that isn't a number falls back to 0, and so does 2000000, beyond the bound. A
        ' negative value such as -5 is kept.
        Run(Sub()
                For Each field As Control In {Form.UgolDugi, Form.Shtuk, Form.MegduStrok, Form.MegduCol, Form.SdvigCol, Form.SdvigStrok, Form.Radius}
                    Enter(field, "abc")
                    Assert.Equal("0", field.Text)
                    Enter(field, "2000000")
                    Assert.Equal("0", field.Text)
                    Enter(field, "-5")
                    Assert.Equal("-5", field.Text)
                Next
                ' Ugol keeps 360 but turns 400 into 0.
                Enter(Form.Ugol, "400")
                Assert.Equal("0", Form.Ugol.Text)
                Enter(Form.Ugol, "360")
                Assert.Equal("360", Form.Ugol.Text)
                For Each field As Control In {Form.DopAngl, Form.ShagSpr}
                    Enter(field, "abc")
                    Assert.Equal("0", field.Text)
                    field.Text = "x"
                    ' KeyUp checks that these two fields are corrected while keys are typed, not
                    ' only when the field is left.
                    Raise(field, "KeyUp", New KeyEventArgs(Keys.X))
                    Assert.Equal("0", field.Text)
                Next
                For Each field As Control In {Form.NambeRey, Form.NambeCol}
                    ' An empty row or column count becomes 2, not 0.
                    Enter(field, "")
                    Assert.Equal("2", field.Text)
                Next
            End Sub)
    End Sub

    <Fact>
    Public Sub ModeButtonsSetTheirAngles()
        Run(Sub()
                Form.Sel_array.SelectedTab = Form.Duga_arr
                Raise(Form.PoDuge, "Click")
                Assert.Equal("180", Form.UgolDugi.Text)
                Assert.True(Form.UgolDugi.Enabled)
                Assert.True(Form.Po_chasjvoy.Visible)
                ' A full circle fixes UgolDugi at 360, disables it and hides Po_chasjvoy; Shag
                ' enables and shows them again.
                Raise(Form.PoKrugu, "Click")
                Assert.Equal("360", Form.UgolDugi.Text)
                Assert.False(Form.UgolDugi.Enabled)
                Assert.False(Form.Po_chasjvoy.Visible)
                Raise(Form.Shag, "Click")
                Assert.Equal("15", Form.UgolDugi.Text)
                Assert.True(Form.UgolDugi.Enabled)
                Assert.True(Form.Po_chasjvoy.Visible)
                ' S_shagom and Po_duge are other buttons than Shag and PoDuge, and they set Ugol,
                ' not UgolDugi.
                Raise(Form.S_shagom, "Click")
                Assert.Equal("10", Form.Ugol.Text)
                Raise(Form.Po_duge, "Click")
                Assert.Equal("160", Form.Ugol.Text)
            End Sub)
    End Sub

    <Fact>
    Public Sub PovorotAndSprlShowTheirFields()
        Run(Sub()
                Form.Sel_array.SelectedTab = Form.Duga_arr
                ' Going on, off and on again checks both directions of each switch, not only the
                ' first setting.
                For Each checked As Boolean In {True, False, True}
                    Form.Povorot.Checked = checked
                    Form.Sprl.Checked = checked
                    Assert.Equal(checked, Form.DopAngl.Visible)
                    Assert.Equal(checked, Form.Label4.Visible)
                    Assert.Equal(checked, Form.ShagSpr.Visible)
                    Assert.Equal(checked, Form.Label6.Visible)
                Next
            End Sub)
    End Sub

    <Fact>
    Public Sub ActivationHidesTheUndoControlsWhileNothingIsRecorded()
        Run(Sub()
                Dim undo As Control() = {Form.UndoPr, Form.UndoKr, Form.UndoKrT, Form.Skolkosozdano}
                For Each recorded As Integer In {1, 0}
                    ' ReDim vNamList(1) makes two entries and ReDim vNamList(0) makes one. The
                    ' undo controls must show in the first case and hide in the second.
                    ReDim Form.vNamList(recorded)
                    For Each control As Control In undo
                        ' Every control is made visible first, so only the Activated handler can
                        ' have hidden it.
                        control.Visible = True
                    Next
                    Raise(Form, "Activated")
                    For Each control As Control In undo
                        Assert.Equal(recorded = 1, Shown(control))
                    Next
                Next
            End Sub)
    End Sub
End Class
