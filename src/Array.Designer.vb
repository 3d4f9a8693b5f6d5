<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Array
    Inherits System.Windows.Forms.Form

    'Форма переопределяет dispose для очистки списка компонентов.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Является обязательной для конструктора форм Windows Forms
    Private components As System.ComponentModel.IContainer

    'Примечание: следующая процедура является обязательной для конструктора форм Windows Forms
    'Для ее изменения используйте конструктор форм Windows Form.  
    'Не изменяйте ее в редакторе исходного кода.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim SelFerstPR As System.Windows.Forms.Button
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Array))
        Me.SozdatPR = New System.Windows.Forms.Button
        Me.Sel_array = New System.Windows.Forms.TabControl
        Me.Pryam_arr = New System.Windows.Forms.TabPage
        Me.PrivyazPerPR = New System.Windows.Forms.CheckBox
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.PictureBox4 = New System.Windows.Forms.PictureBox
        Me.MegduStrok = New System.Windows.Forms.TextBox
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.MegduCol = New System.Windows.Forms.TextBox
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.PictureBox3 = New System.Windows.Forms.PictureBox
        Me.SdvigCol = New System.Windows.Forms.TextBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.SdvigStrok = New System.Windows.Forms.TextBox
        Me.NambeRey = New System.Windows.Forms.MaskedTextBox
        Me.NambeCol = New System.Windows.Forms.MaskedTextBox
        Me.HideStroy = New System.Windows.Forms.CheckBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.NamePerObjPR = New System.Windows.Forms.Label
        Me.UndoPr = New System.Windows.Forms.Button
        Me.Duga_arr = New System.Windows.Forms.TabPage
        Me.Sprl = New System.Windows.Forms.CheckBox
        Me.DopAngl = New System.Windows.Forms.TextBox
        Me.ShagSpr = New System.Windows.Forms.TextBox
        Me.Shtuk = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.UgolDugi = New System.Windows.Forms.TextBox
        Me.Shag = New System.Windows.Forms.RadioButton
        Me.PoDuge = New System.Windows.Forms.RadioButton
        Me.PoKrugu = New System.Windows.Forms.RadioButton
        Me.Label1 = New System.Windows.Forms.Label
        Me.Po_chasjvoy = New System.Windows.Forms.CheckBox
        Me.Show_Str_C = New System.Windows.Forms.CheckBox
        Me.ZacepC = New System.Windows.Forms.CheckBox
        Me.CentrObjText = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.PerObjText = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Sel_Centr = New System.Windows.Forms.Button
        Me.Sel_Ferst = New System.Windows.Forms.Button
        Me.StartPoKrugu = New System.Windows.Forms.Button
        Me.UndoKr = New System.Windows.Forms.Button
        Me.Povorot = New System.Windows.Forms.CheckBox
        Me.Text_po_duge = New System.Windows.Forms.TabPage
        Me.SelectCentrT = New System.Windows.Forms.Button
        Me.Label7 = New System.Windows.Forms.Label
        Me.Znak1 = New System.Windows.Forms.Label
        Me.S_shagom = New System.Windows.Forms.RadioButton
        Me.Po_duge = New System.Windows.Forms.RadioButton
        Me.Radius = New System.Windows.Forms.TextBox
        Me.Ugol = New System.Windows.Forms.TextBox
        Me.Snap_T = New System.Windows.Forms.CheckBox
        Me.Label_Blink = New System.Windows.Forms.Label
        Me.TextT = New System.Windows.Forms.TextBox
        Me.Start_TPD = New System.Windows.Forms.Button
        Me.UndoKrT = New System.Windows.Forms.Button
        Me.TMR = New System.Windows.Forms.Timer(Me.components)
        Me.PB = New System.Windows.Forms.ProgressBar
        Me.Skolkosozdano = New System.Windows.Forms.Label
        SelFerstPR = New System.Windows.Forms.Button
        Me.Sel_array.SuspendLayout()
        Me.Pryam_arr.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox4.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Duga_arr.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.Text_po_duge.SuspendLayout()
        Me.SuspendLayout()
        '
        'SelFerstPR
        '
        SelFerstPR.AccessibleDescription = ""
        SelFerstPR.AccessibleName = ""
        SelFerstPR.Location = New System.Drawing.Point(17, 7)
        SelFerstPR.Name = "SelFerstPR"
        SelFerstPR.Size = New System.Drawing.Size(89, 21)
        SelFerstPR.TabIndex = 1
        SelFerstPR.Text = "1-й объект"
        SelFerstPR.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        SelFerstPR.UseVisualStyleBackColor = False
        AddHandler SelFerstPR.Click, AddressOf Me.SelFerstPR_Click
        '
        'SozdatPR
        '
        Me.SozdatPR.Location = New System.Drawing.Point(444, 86)
        Me.SozdatPR.Name = "SozdatPR"
        Me.SozdatPR.Size = New System.Drawing.Size(68, 22)
        Me.SozdatPR.TabIndex = 10
        Me.SozdatPR.Text = "Создать"
        Me.SozdatPR.UseVisualStyleBackColor = True
        '
        'Sel_array
        '
        Me.Sel_array.Controls.Add(Me.Pryam_arr)
        Me.Sel_array.Controls.Add(Me.Duga_arr)
        Me.Sel_array.Controls.Add(Me.Text_po_duge)
        Me.Sel_array.Location = New System.Drawing.Point(2, -2)
        Me.Sel_array.Name = "Sel_array"
        Me.Sel_array.SelectedIndex = 0
        Me.Sel_array.ShowToolTips = True
        Me.Sel_array.Size = New System.Drawing.Size(530, 143)
        Me.Sel_array.TabIndex = 2
        '
        'Pryam_arr
        '
        Me.Pryam_arr.BackColor = System.Drawing.SystemColors.Control
        Me.Pryam_arr.Controls.Add(Me.PrivyazPerPR)
        Me.Pryam_arr.Controls.Add(Me.GroupBox5)
        Me.Pryam_arr.Controls.Add(Me.GroupBox4)
        Me.Pryam_arr.Controls.Add(Me.GroupBox3)
        Me.Pryam_arr.Controls.Add(Me.GroupBox2)
        Me.Pryam_arr.Controls.Add(Me.NambeRey)
        Me.Pryam_arr.Controls.Add(Me.NambeCol)
        Me.Pryam_arr.Controls.Add(Me.HideStroy)
        Me.Pryam_arr.Controls.Add(Me.Label5)
        Me.Pryam_arr.Controls.Add(Me.Label3)
        Me.Pryam_arr.Controls.Add(Me.NamePerObjPR)
        Me.Pryam_arr.Controls.Add(SelFerstPR)
        Me.Pryam_arr.Controls.Add(Me.UndoPr)
        Me.Pryam_arr.Controls.Add(Me.SozdatPR)
        Me.Pryam_arr.Location = New System.Drawing.Point(4, 22)
        Me.Pryam_arr.Name = "Pryam_arr"
        Me.Pryam_arr.Padding = New System.Windows.Forms.Padding(3)
        Me.Pryam_arr.Size = New System.Drawing.Size(522, 117)
        Me.Pryam_arr.TabIndex = 0
        Me.Pryam_arr.Text = "Четырёхугольный массив"
        '
        'PrivyazPerPR
        '
        Me.PrivyazPerPR.AutoSize = True
        Me.PrivyazPerPR.Location = New System.Drawing.Point(278, 61)
        Me.PrivyazPerPR.Name = "PrivyazPerPR"
        Me.PrivyazPerPR.Size = New System.Drawing.Size(136, 17)
        Me.PrivyazPerPR.TabIndex = 8
        Me.PrivyazPerPR.Text = "Привязать к первому"
        Me.PrivyazPerPR.UseVisualStyleBackColor = True
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.PictureBox4)
        Me.GroupBox5.Controls.Add(Me.MegduStrok)
        Me.GroupBox5.Location = New System.Drawing.Point(120, 58)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(119, 50)
        Me.GroupBox5.TabIndex = 13
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Между строками"
        '
        'PictureBox4
        '
        Me.PictureBox4.ErrorImage = Nothing
        Me.PictureBox4.Image = CType(resources.GetObject("PictureBox4.Image"), System.Drawing.Image)
        Me.PictureBox4.InitialImage = Nothing
        Me.PictureBox4.Location = New System.Drawing.Point(72, 14)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(23, 30)
        Me.PictureBox4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox4.TabIndex = 19
        Me.PictureBox4.TabStop = False
        '
        'MegduStrok
        '
        Me.MegduStrok.Location = New System.Drawing.Point(6, 19)
        Me.MegduStrok.Name = "MegduStrok"
        Me.MegduStrok.Size = New System.Drawing.Size(54, 20)
        Me.MegduStrok.TabIndex = 5
        Me.MegduStrok.Text = "0"
        Me.MegduStrok.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.MegduStrok.WordWrap = False
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.PictureBox1)
        Me.GroupBox4.Controls.Add(Me.MegduCol)
        Me.GroupBox4.Location = New System.Drawing.Point(120, 6)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(119, 45)
        Me.GroupBox4.TabIndex = 13
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Между столбцами"
        '
        'PictureBox1
        '
        Me.PictureBox1.ErrorImage = Nothing
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.InitialImage = Nothing
        Me.PictureBox1.Location = New System.Drawing.Point(69, 17)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(33, 20)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 17
        Me.PictureBox1.TabStop = False
        '
        'MegduCol
        '
        Me.MegduCol.Location = New System.Drawing.Point(6, 17)
        Me.MegduCol.Name = "MegduCol"
        Me.MegduCol.Size = New System.Drawing.Size(54, 20)
        Me.MegduCol.TabIndex = 4
        Me.MegduCol.Text = "0"
        Me.MegduCol.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.MegduCol.WordWrap = False
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.PictureBox3)
        Me.GroupBox3.Controls.Add(Me.SdvigCol)
        Me.GroupBox3.Location = New System.Drawing.Point(266, 6)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(102, 49)
        Me.GroupBox3.TabIndex = 13
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Сдвиг столбцов"
        '
        'PictureBox3
        '
        Me.PictureBox3.ErrorImage = Nothing
        Me.PictureBox3.Image = CType(resources.GetObject("PictureBox3.Image"), System.Drawing.Image)
        Me.PictureBox3.InitialImage = Nothing
        Me.PictureBox3.Location = New System.Drawing.Point(63, 13)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(23, 30)
        Me.PictureBox3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox3.TabIndex = 18
        Me.PictureBox3.TabStop = False
        '
        'SdvigCol
        '
        Me.SdvigCol.Location = New System.Drawing.Point(7, 17)
        Me.SdvigCol.Name = "SdvigCol"
        Me.SdvigCol.Size = New System.Drawing.Size(40, 20)
        Me.SdvigCol.TabIndex = 6
        Me.SdvigCol.Text = "0"
        Me.SdvigCol.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.SdvigCol.WordWrap = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.PictureBox2)
        Me.GroupBox2.Controls.Add(Me.SdvigStrok)
        Me.GroupBox2.Location = New System.Drawing.Point(386, 6)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(104, 45)
        Me.GroupBox2.TabIndex = 12
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Сдвиг строк"
        '
        'PictureBox2
        '
        Me.PictureBox2.ErrorImage = Nothing
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.InitialImage = Nothing
        Me.PictureBox2.Location = New System.Drawing.Point(51, 18)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(45, 20)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox2.TabIndex = 18
        Me.PictureBox2.TabStop = False
        '
        'SdvigStrok
        '
        Me.SdvigStrok.Location = New System.Drawing.Point(5, 18)
        Me.SdvigStrok.Name = "SdvigStrok"
        Me.SdvigStrok.Size = New System.Drawing.Size(40, 20)
        Me.SdvigStrok.TabIndex = 7
        Me.SdvigStrok.Text = "0"
        Me.SdvigStrok.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.SdvigStrok.WordWrap = False
        '
        'NambeRey
        '
        Me.NambeRey.HidePromptOnLeave = True
        Me.NambeRey.Location = New System.Drawing.Point(18, 55)
        Me.NambeRey.Mask = "000"
        Me.NambeRey.Name = "NambeRey"
        Me.NambeRey.PromptChar = Global.Microsoft.VisualBasic.ChrW(32)
        Me.NambeRey.Size = New System.Drawing.Size(25, 20)
        Me.NambeRey.TabIndex = 2
        Me.NambeRey.Text = "2"
        '
        'NambeCol
        '
        Me.NambeCol.HidePromptOnLeave = True
        Me.NambeCol.Location = New System.Drawing.Point(18, 81)
        Me.NambeCol.Mask = "000"
        Me.NambeCol.Name = "NambeCol"
        Me.NambeCol.PromptChar = Global.Microsoft.VisualBasic.ChrW(32)
        Me.NambeCol.Size = New System.Drawing.Size(25, 20)
        Me.NambeCol.TabIndex = 3
        Me.NambeCol.Text = "2"
        '
        'HideStroy
        '
        Me.HideStroy.AutoSize = True
        Me.HideStroy.Location = New System.Drawing.Point(278, 84)
        Me.HideStroy.Name = "HideStroy"
        Me.HideStroy.Size = New System.Drawing.Size(120, 17)
        Me.HideStroy.TabIndex = 9
        Me.HideStroy.Text = "Показать процесс"
        Me.HideStroy.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(49, 84)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(55, 13)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "Столбцов"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(49, 58)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(37, 13)
        Me.Label3.TabIndex = 8
        Me.Label3.Text = "Строк"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'NamePerObjPR
        '
        Me.NamePerObjPR.BackColor = System.Drawing.SystemColors.Control
        Me.NamePerObjPR.Location = New System.Drawing.Point(16, 30)
        Me.NamePerObjPR.Name = "NamePerObjPR"
        Me.NamePerObjPR.Size = New System.Drawing.Size(70, 19)
        Me.NamePerObjPR.TabIndex = 8
        Me.NamePerObjPR.Text = "Не выбран"
        Me.NamePerObjPR.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'UndoPr
        '
        Me.UndoPr.BackColor = System.Drawing.Color.Red
        Me.UndoPr.ForeColor = System.Drawing.Color.Yellow
        Me.UndoPr.Location = New System.Drawing.Point(444, 57)
        Me.UndoPr.Name = "UndoPr"
        Me.UndoPr.Size = New System.Drawing.Size(68, 21)
        Me.UndoPr.TabIndex = 11
        Me.UndoPr.Text = "Отменить"
        Me.UndoPr.UseVisualStyleBackColor = False
        '
        'Duga_arr
        '
        Me.Duga_arr.BackColor = System.Drawing.Color.LightGreen
        Me.Duga_arr.Controls.Add(Me.Sprl)
        Me.Duga_arr.Controls.Add(Me.DopAngl)
        Me.Duga_arr.Controls.Add(Me.ShagSpr)
        Me.Duga_arr.Controls.Add(Me.Shtuk)
        Me.Duga_arr.Controls.Add(Me.Label4)
        Me.Duga_arr.Controls.Add(Me.GroupBox1)
        Me.Duga_arr.Controls.Add(Me.Po_chasjvoy)
        Me.Duga_arr.Controls.Add(Me.Show_Str_C)
        Me.Duga_arr.Controls.Add(Me.ZacepC)
        Me.Duga_arr.Controls.Add(Me.CentrObjText)
        Me.Duga_arr.Controls.Add(Me.Label6)
        Me.Duga_arr.Controls.Add(Me.PerObjText)
        Me.Duga_arr.Controls.Add(Me.Label2)
        Me.Duga_arr.Controls.Add(Me.Sel_Centr)
        Me.Duga_arr.Controls.Add(Me.Sel_Ferst)
        Me.Duga_arr.Controls.Add(Me.StartPoKrugu)
        Me.Duga_arr.Controls.Add(Me.UndoKr)
        Me.Duga_arr.Controls.Add(Me.Povorot)
        Me.Duga_arr.Location = New System.Drawing.Point(4, 22)
        Me.Duga_arr.Name = "Duga_arr"
        Me.Duga_arr.Padding = New System.Windows.Forms.Padding(3)
        Me.Duga_arr.Size = New System.Drawing.Size(522, 117)
        Me.Duga_arr.TabIndex = 1
        Me.Duga_arr.Text = "Массив по дуге"
        '
        'Sprl
        '
        Me.Sprl.AutoSize = True
        Me.Sprl.Location = New System.Drawing.Point(11, 94)
        Me.Sprl.Name = "Sprl"
        Me.Sprl.Size = New System.Drawing.Size(69, 17)
        Me.Sprl.TabIndex = 15
        Me.Sprl.Text = "Спираль"
        Me.Sprl.UseVisualStyleBackColor = True
        '
        'DopAngl
        '
        Me.DopAngl.AutoCompleteCustomSource.AddRange(New String() {"1", "2", "3", "4", "5", "6", "7", "8", "9", "0", ","})
        Me.DopAngl.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.DopAngl.Location = New System.Drawing.Point(141, 70)
        Me.DopAngl.Margin = New System.Windows.Forms.Padding(2)
        Me.DopAngl.MaxLength = 6
        Me.DopAngl.Name = "DopAngl"
        Me.DopAngl.Size = New System.Drawing.Size(43, 20)
        Me.DopAngl.TabIndex = 9
        Me.DopAngl.Text = "0"
        Me.DopAngl.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.DopAngl.WordWrap = False
        '
        'ShagSpr
        '
        Me.ShagSpr.AutoCompleteCustomSource.AddRange(New String() {"1", "2", "3", "4", "5", "6", "7", "8", "9", "0", ","})
        Me.ShagSpr.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.ShagSpr.Location = New System.Drawing.Point(85, 92)
        Me.ShagSpr.Margin = New System.Windows.Forms.Padding(2)
        Me.ShagSpr.MaxLength = 6
        Me.ShagSpr.Name = "ShagSpr"
        Me.ShagSpr.Size = New System.Drawing.Size(44, 20)
        Me.ShagSpr.TabIndex = 2
        Me.ShagSpr.Text = "2"
        Me.ShagSpr.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ShagSpr.WordWrap = False
        '
        'Shtuk
        '
        Me.Shtuk.AutoCompleteCustomSource.AddRange(New String() {"1", "2", "3", "4", "5", "6", "7", "8", "9", "0", ","})
        Me.Shtuk.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.Shtuk.Location = New System.Drawing.Point(367, 14)
        Me.Shtuk.Margin = New System.Windows.Forms.Padding(2)
        Me.Shtuk.MaxLength = 6
        Me.Shtuk.Name = "Shtuk"
        Me.Shtuk.Size = New System.Drawing.Size(44, 20)
        Me.Shtuk.TabIndex = 2
        Me.Shtuk.Text = "2"
        Me.Shtuk.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.Shtuk.WordWrap = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(183, 64)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(13, 13)
        Me.Label4.TabIndex = 5
        Me.Label4.Text = "о"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.UgolDugi)
        Me.GroupBox1.Controls.Add(Me.Shag)
        Me.GroupBox1.Controls.Add(Me.PoDuge)
        Me.GroupBox1.Controls.Add(Me.PoKrugu)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Location = New System.Drawing.Point(218, 9)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(131, 79)
        Me.GroupBox1.TabIndex = 3
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Расставить фигуры:"
        '
        'UgolDugi
        '
        Me.UgolDugi.AutoCompleteCustomSource.AddRange(New String() {"1", "2", "3", "4", "5", "6", "7", "8", "9", "0", ","})
        Me.UgolDugi.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.UgolDugi.Location = New System.Drawing.Point(75, 42)
        Me.UgolDugi.Margin = New System.Windows.Forms.Padding(2)
        Me.UgolDugi.MaxLength = 6
        Me.UgolDugi.Name = "UgolDugi"
        Me.UgolDugi.Size = New System.Drawing.Size(43, 20)
        Me.UgolDugi.TabIndex = 6
        Me.UgolDugi.Text = "360"
        Me.UgolDugi.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.UgolDugi.WordWrap = False
        '
        'Shag
        '
        Me.Shag.AutoSize = True
        Me.Shag.Location = New System.Drawing.Point(11, 60)
        Me.Shag.Name = "Shag"
        Me.Shag.Size = New System.Drawing.Size(107, 17)
        Me.Shag.TabIndex = 5
        Me.Shag.Text = "по дуге с шагом"
        Me.Shag.UseVisualStyleBackColor = True
        '
        'PoDuge
        '
        Me.PoDuge.AutoSize = True
        Me.PoDuge.Location = New System.Drawing.Point(11, 39)
        Me.PoDuge.Name = "PoDuge"
        Me.PoDuge.Size = New System.Drawing.Size(62, 17)
        Me.PoDuge.TabIndex = 4
        Me.PoDuge.Text = "по дуге"
        Me.PoDuge.UseVisualStyleBackColor = True
        '
        'PoKrugu
        '
        Me.PoKrugu.AutoSize = True
        Me.PoKrugu.Checked = True
        Me.PoKrugu.Location = New System.Drawing.Point(11, 18)
        Me.PoKrugu.Name = "PoKrugu"
        Me.PoKrugu.Size = New System.Drawing.Size(67, 17)
        Me.PoKrugu.TabIndex = 3
        Me.PoKrugu.TabStop = True
        Me.PoKrugu.Text = "по кругу"
        Me.PoKrugu.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(115, 37)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(13, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "о"
        '
        'Po_chasjvoy
        '
        Me.Po_chasjvoy.AutoSize = True
        Me.Po_chasjvoy.Checked = True
        Me.Po_chasjvoy.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Po_chasjvoy.Location = New System.Drawing.Point(262, 94)
        Me.Po_chasjvoy.Name = "Po_chasjvoy"
        Me.Po_chasjvoy.Size = New System.Drawing.Size(84, 17)
        Me.Po_chasjvoy.TabIndex = 7
        Me.Po_chasjvoy.Text = "По часовой"
        Me.Po_chasjvoy.UseVisualStyleBackColor = True
        Me.Po_chasjvoy.Visible = False
        '
        'Show_Str_C
        '
        Me.Show_Str_C.AutoSize = True
        Me.Show_Str_C.Location = New System.Drawing.Point(377, 64)
        Me.Show_Str_C.Name = "Show_Str_C"
        Me.Show_Str_C.Size = New System.Drawing.Size(120, 17)
        Me.Show_Str_C.TabIndex = 11
        Me.Show_Str_C.Text = "Показать процесс"
        Me.Show_Str_C.UseVisualStyleBackColor = True
        '
        'ZacepC
        '
        Me.ZacepC.AutoSize = True
        Me.ZacepC.Location = New System.Drawing.Point(377, 43)
        Me.ZacepC.Name = "ZacepC"
        Me.ZacepC.Size = New System.Drawing.Size(127, 17)
        Me.ZacepC.TabIndex = 10
        Me.ZacepC.Text = "Привязать к центру"
        Me.ZacepC.UseVisualStyleBackColor = True
        '
        'CentrObjText
        '
        Me.CentrObjText.Location = New System.Drawing.Point(29, 47)
        Me.CentrObjText.Name = "CentrObjText"
        Me.CentrObjText.Size = New System.Drawing.Size(70, 16)
        Me.CentrObjText.TabIndex = 2
        Me.CentrObjText.Text = "Не выбран"
        Me.CentrObjText.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(134, 95)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(121, 17)
        Me.Label6.TabIndex = 2
        Me.Label6.Text = "+ к радиусу массива"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label6.Visible = False
        '
        'PerObjText
        '
        Me.PerObjText.Location = New System.Drawing.Point(29, 16)
        Me.PerObjText.Name = "PerObjText"
        Me.PerObjText.Size = New System.Drawing.Size(70, 16)
        Me.PerObjText.TabIndex = 2
        Me.PerObjText.Text = "Не выбран"
        Me.PerObjText.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(415, 18)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(99, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Количество фигур"
        '
        'Sel_Centr
        '
        Me.Sel_Centr.AccessibleDescription = ""
        Me.Sel_Centr.Location = New System.Drawing.Point(113, 44)
        Me.Sel_Centr.Name = "Sel_Centr"
        Me.Sel_Centr.Size = New System.Drawing.Size(84, 21)
        Me.Sel_Centr.TabIndex = 1
        Me.Sel_Centr.Text = "Центр дуги"
        Me.Sel_Centr.UseVisualStyleBackColor = True
        '
        'Sel_Ferst
        '
        Me.Sel_Ferst.Location = New System.Drawing.Point(113, 14)
        Me.Sel_Ferst.Name = "Sel_Ferst"
        Me.Sel_Ferst.Size = New System.Drawing.Size(84, 21)
        Me.Sel_Ferst.TabIndex = 0
        Me.Sel_Ferst.Text = "1-й объект"
        Me.Sel_Ferst.UseVisualStyleBackColor = True
        '
        'StartPoKrugu
        '
        Me.StartPoKrugu.Location = New System.Drawing.Point(444, 86)
        Me.StartPoKrugu.Name = "StartPoKrugu"
        Me.StartPoKrugu.Size = New System.Drawing.Size(71, 21)
        Me.StartPoKrugu.TabIndex = 12
        Me.StartPoKrugu.Text = "Создать"
        Me.StartPoKrugu.UseVisualStyleBackColor = True
        '
        'UndoKr
        '
        Me.UndoKr.BackColor = System.Drawing.Color.Red
        Me.UndoKr.ForeColor = System.Drawing.Color.Yellow
        Me.UndoKr.Location = New System.Drawing.Point(366, 86)
        Me.UndoKr.Name = "UndoKr"
        Me.UndoKr.Size = New System.Drawing.Size(72, 21)
        Me.UndoKr.TabIndex = 13
        Me.UndoKr.Text = "Отменить"
        Me.UndoKr.UseVisualStyleBackColor = False
        '
        'Povorot
        '
        Me.Povorot.AutoSize = True
        Me.Povorot.Checked = True
        Me.Povorot.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Povorot.Location = New System.Drawing.Point(11, 70)
        Me.Povorot.Name = "Povorot"
        Me.Povorot.Size = New System.Drawing.Size(122, 17)
        Me.Povorot.TabIndex = 8
        Me.Povorot.Text = "Поворот + доворот"
        Me.Povorot.UseVisualStyleBackColor = True
        '
        'Text_po_duge
        '
        Me.Text_po_duge.BackColor = System.Drawing.Color.Turquoise
        Me.Text_po_duge.Controls.Add(Me.SelectCentrT)
        Me.Text_po_duge.Controls.Add(Me.Label7)
        Me.Text_po_duge.Controls.Add(Me.Znak1)
        Me.Text_po_duge.Controls.Add(Me.S_shagom)
        Me.Text_po_duge.Controls.Add(Me.Po_duge)
        Me.Text_po_duge.Controls.Add(Me.Radius)
        Me.Text_po_duge.Controls.Add(Me.Ugol)
        Me.Text_po_duge.Controls.Add(Me.Snap_T)
        Me.Text_po_duge.Controls.Add(Me.Label_Blink)
        Me.Text_po_duge.Controls.Add(Me.TextT)
        Me.Text_po_duge.Controls.Add(Me.Start_TPD)
        Me.Text_po_duge.Controls.Add(Me.UndoKrT)
        Me.Text_po_duge.Location = New System.Drawing.Point(4, 22)
        Me.Text_po_duge.Name = "Text_po_duge"
        Me.Text_po_duge.Padding = New System.Windows.Forms.Padding(3)
        Me.Text_po_duge.Size = New System.Drawing.Size(522, 117)
        Me.Text_po_duge.TabIndex = 3
        Me.Text_po_duge.Text = "Символы по дуге"
        '
        'SelectCentrT
        '
        Me.SelectCentrT.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.SelectCentrT.BackgroundImage = CType(resources.GetObject("SelectCentrT.BackgroundImage"), System.Drawing.Image)
        Me.SelectCentrT.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.SelectCentrT.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.SelectCentrT.ForeColor = System.Drawing.Color.Black
        Me.SelectCentrT.Location = New System.Drawing.Point(30, 32)
        Me.SelectCentrT.Name = "SelectCentrT"
        Me.SelectCentrT.Size = New System.Drawing.Size(68, 68)
        Me.SelectCentrT.TabIndex = 1
        Me.SelectCentrT.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(114, 73)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(68, 31)
        Me.Label7.TabIndex = 47
        Me.Label7.Text = "Радиус дуги текста"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Znak1
        '
        Me.Znak1.AutoSize = True
        Me.Znak1.BackColor = System.Drawing.Color.Transparent
        Me.Znak1.Location = New System.Drawing.Point(266, 33)
        Me.Znak1.Name = "Znak1"
        Me.Znak1.Size = New System.Drawing.Size(13, 13)
        Me.Znak1.TabIndex = 46
        Me.Znak1.Text = "о"
        '
        'S_shagom
        '
        Me.S_shagom.AutoSize = True
        Me.S_shagom.Location = New System.Drawing.Point(209, 83)
        Me.S_shagom.Name = "S_shagom"
        Me.S_shagom.Size = New System.Drawing.Size(68, 17)
        Me.S_shagom.TabIndex = 5
        Me.S_shagom.Text = "С шагом"
        Me.S_shagom.UseVisualStyleBackColor = True
        '
        'Po_duge
        '
        Me.Po_duge.AutoSize = True
        Me.Po_duge.Checked = True
        Me.Po_duge.Location = New System.Drawing.Point(209, 64)
        Me.Po_duge.Name = "Po_duge"
        Me.Po_duge.Size = New System.Drawing.Size(64, 17)
        Me.Po_duge.TabIndex = 4
        Me.Po_duge.TabStop = True
        Me.Po_duge.Text = "По дуге"
        Me.Po_duge.UseVisualStyleBackColor = True
        '
        'Radius
        '
        Me.Radius.AutoCompleteCustomSource.AddRange(New String() {"1", "2", "3", "4", "5", "6", "7", "8", "9", "0", ","})
        Me.Radius.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.Radius.Location = New System.Drawing.Point(126, 40)
        Me.Radius.Margin = New System.Windows.Forms.Padding(2)
        Me.Radius.MaxLength = 7
        Me.Radius.Name = "Radius"
        Me.Radius.Size = New System.Drawing.Size(46, 20)
        Me.Radius.TabIndex = 2
        Me.Radius.Text = "50"
        Me.Radius.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.Radius.WordWrap = False
        '
        'Ugol
        '
        Me.Ugol.AutoCompleteCustomSource.AddRange(New String() {"1", "2", "3", "4", "5", "6", "7", "8", "9", "0", ","})
        Me.Ugol.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.Ugol.Location = New System.Drawing.Point(221, 39)
        Me.Ugol.Margin = New System.Windows.Forms.Padding(2)
        Me.Ugol.MaxLength = 7
        Me.Ugol.Name = "Ugol"
        Me.Ugol.Size = New System.Drawing.Size(46, 20)
        Me.Ugol.TabIndex = 3
        Me.Ugol.Text = "160"
        Me.Ugol.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.Ugol.WordWrap = False
        '
        'Snap_T
        '
        Me.Snap_T.AutoSize = True
        Me.Snap_T.Location = New System.Drawing.Point(379, 40)
        Me.Snap_T.Name = "Snap_T"
        Me.Snap_T.Size = New System.Drawing.Size(127, 17)
        Me.Snap_T.TabIndex = 6
        Me.Snap_T.Text = "Привязать к центру"
        Me.Snap_T.UseVisualStyleBackColor = True
        '
        'Label_Blink
        '
        Me.Label_Blink.Location = New System.Drawing.Point(27, 96)
        Me.Label_Blink.Name = "Label_Blink"
        Me.Label_Blink.Size = New System.Drawing.Size(70, 18)
        Me.Label_Blink.TabIndex = 40
        Me.Label_Blink.Text = "Не выбран"
        Me.Label_Blink.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TextT
        '
        Me.TextT.Location = New System.Drawing.Point(7, 7)
        Me.TextT.Name = "TextT"
        Me.TextT.Size = New System.Drawing.Size(504, 20)
        Me.TextT.TabIndex = 0
        Me.TextT.Text = "Текст"
        Me.TextT.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Start_TPD
        '
        Me.Start_TPD.Location = New System.Drawing.Point(444, 86)
        Me.Start_TPD.Name = "Start_TPD"
        Me.Start_TPD.Size = New System.Drawing.Size(67, 21)
        Me.Start_TPD.TabIndex = 7
        Me.Start_TPD.Text = "Создать"
        Me.Start_TPD.UseVisualStyleBackColor = True
        '
        'UndoKrT
        '
        Me.UndoKrT.BackColor = System.Drawing.Color.Red
        Me.UndoKrT.ForeColor = System.Drawing.Color.Yellow
        Me.UndoKrT.Location = New System.Drawing.Point(366, 86)
        Me.UndoKrT.Name = "UndoKrT"
        Me.UndoKrT.Size = New System.Drawing.Size(67, 21)
        Me.UndoKrT.TabIndex = 8
        Me.UndoKrT.Text = "Отменить"
        Me.UndoKrT.UseVisualStyleBackColor = False
        '
        'TMR
        '
        Me.TMR.Interval = 300
        '
        'PB
        '
        Me.PB.Location = New System.Drawing.Point(2, 144)
        Me.PB.Name = "PB"
        Me.PB.Size = New System.Drawing.Size(530, 12)
        Me.PB.Step = 1
        Me.PB.TabIndex = 16
        '
        'Skolkosozdano
        '
        Me.Skolkosozdano.AutoSize = True
        Me.Skolkosozdano.Location = New System.Drawing.Point(224, 144)
        Me.Skolkosozdano.Name = "Skolkosozdano"
        Me.Skolkosozdano.Size = New System.Drawing.Size(80, 13)
        Me.Skolkosozdano.TabIndex = 15
        Me.Skolkosozdano.Text = "Skolkosozdano"
        '
        'Array
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ClientSize = New System.Drawing.Size(528, 149)
        Me.Controls.Add(Me.Skolkosozdano)
        Me.Controls.Add(Me.PB)
        Me.Controls.Add(Me.Sel_array)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.HelpButton = True
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(544, 188)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(544, 188)
        Me.Name = "Array"
        Me.Padding = New System.Windows.Forms.Padding(5)
        Me.Text = "Создание массива из фигур или букв. v 3.0"
        Me.TopMost = True
        Me.Sel_array.ResumeLayout(False)
        Me.Pryam_arr.ResumeLayout(False)
        Me.Pryam_arr.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Duga_arr.ResumeLayout(False)
        Me.Duga_arr.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.Text_po_duge.ResumeLayout(False)
        Me.Text_po_duge.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents SozdatPR As System.Windows.Forms.Button
    Friend WithEvents Sel_array As System.Windows.Forms.TabControl
    Friend WithEvents Pryam_arr As System.Windows.Forms.TabPage
    Friend WithEvents Duga_arr As System.Windows.Forms.TabPage
    Friend WithEvents UndoPr As System.Windows.Forms.Button
    Friend WithEvents UndoKr As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents PerObjText As System.Windows.Forms.Label
    Friend WithEvents Sel_Ferst As System.Windows.Forms.Button
    Friend WithEvents TMR As System.Windows.Forms.Timer
    Friend WithEvents CentrObjText As System.Windows.Forms.Label
    Friend WithEvents Sel_Centr As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Shag As System.Windows.Forms.RadioButton
    Friend WithEvents PoDuge As System.Windows.Forms.RadioButton
    Friend WithEvents PoKrugu As System.Windows.Forms.RadioButton
    Friend WithEvents StartPoKrugu As System.Windows.Forms.Button
    Friend WithEvents ZacepC As System.Windows.Forms.CheckBox
    Friend WithEvents Povorot As System.Windows.Forms.CheckBox
    Friend WithEvents Po_chasjvoy As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents NambeRey As System.Windows.Forms.MaskedTextBox
    Friend WithEvents NambeCol As System.Windows.Forms.MaskedTextBox
    Friend WithEvents HideStroy As System.Windows.Forms.CheckBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents NamePerObjPR As System.Windows.Forms.Label
    Friend WithEvents PrivyazPerPR As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents PB As System.Windows.Forms.ProgressBar
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents MegduCol As System.Windows.Forms.TextBox
    Friend WithEvents MegduStrok As System.Windows.Forms.TextBox
    Friend WithEvents Shtuk As System.Windows.Forms.TextBox
    Friend WithEvents UgolDugi As System.Windows.Forms.TextBox
    Friend WithEvents DopAngl As System.Windows.Forms.TextBox
    Friend WithEvents SdvigCol As System.Windows.Forms.TextBox
    Friend WithEvents SdvigStrok As System.Windows.Forms.TextBox
    Friend WithEvents Show_Str_C As System.Windows.Forms.CheckBox
    Friend WithEvents Text_po_duge As System.Windows.Forms.TabPage
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Znak1 As System.Windows.Forms.Label
    Friend WithEvents S_shagom As System.Windows.Forms.RadioButton
    Friend WithEvents Po_duge As System.Windows.Forms.RadioButton
    Friend WithEvents Radius As System.Windows.Forms.TextBox
    Friend WithEvents Ugol As System.Windows.Forms.TextBox
    Friend WithEvents Snap_T As System.Windows.Forms.CheckBox
    Friend WithEvents Label_Blink As System.Windows.Forms.Label
    Friend WithEvents TextT As System.Windows.Forms.TextBox
    Friend WithEvents Start_TPD As System.Windows.Forms.Button
    Friend WithEvents UndoKrT As System.Windows.Forms.Button
    Friend WithEvents Skolkosozdano As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents SelectCentrT As System.Windows.Forms.Button
    Friend WithEvents Sprl As System.Windows.Forms.CheckBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents ShagSpr As System.Windows.Forms.TextBox

End Class
