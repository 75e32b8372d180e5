<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class OptionForm_NCBI
    Inherits System.Windows.Forms.Form

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cbWordsize As System.Windows.Forms.ComboBox
    Friend WithEvents txtExpect As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cbMatrix As System.Windows.Forms.ComboBox
    Friend WithEvents Ga As System.Windows.Forms.Label
    Friend WithEvents cbGap As System.Windows.Forms.ComboBox
    Friend WithEvents radFilterON As System.Windows.Forms.RadioButton
    Friend WithEvents radFilterOFF As System.Windows.Forms.RadioButton
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents txtOption As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnDefault As System.Windows.Forms.Button
    Friend WithEvents cbLimit As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtSubFrom As System.Windows.Forms.TextBox
    Friend WithEvents txtSubTo As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(OptionForm_NCBI))
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtExpect = New System.Windows.Forms.TextBox
        Me.cbWordsize = New System.Windows.Forms.ComboBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.cbGap = New System.Windows.Forms.ComboBox
        Me.Ga = New System.Windows.Forms.Label
        Me.cbMatrix = New System.Windows.Forms.ComboBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.radFilterON = New System.Windows.Forms.RadioButton
        Me.radFilterOFF = New System.Windows.Forms.RadioButton
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.btnDefault = New System.Windows.Forms.Button
        Me.txtOption = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.cbLimit = New System.Windows.Forms.ComboBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.txtSubFrom = New System.Windows.Forms.TextBox
        Me.txtSubTo = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(16, 136)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(56, 23)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "期待値"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(16, 176)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(56, 23)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Word Size"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtExpect
        '
        Me.txtExpect.Location = New System.Drawing.Point(80, 136)
        Me.txtExpect.Name = "txtExpect"
        Me.txtExpect.TabIndex = 4
        Me.txtExpect.Text = ""
        '
        'cbWordsize
        '
        Me.cbWordsize.Items.AddRange(New Object() {"7", "11", "15"})
        Me.cbWordsize.Location = New System.Drawing.Point(80, 176)
        Me.cbWordsize.Name = "cbWordsize"
        Me.cbWordsize.Size = New System.Drawing.Size(121, 20)
        Me.cbWordsize.TabIndex = 5
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(16, 96)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(48, 23)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "フィルタ"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.cbGap)
        Me.Panel1.Controls.Add(Me.Ga)
        Me.Panel1.Controls.Add(Me.cbMatrix)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Location = New System.Drawing.Point(8, 208)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(272, 78)
        Me.Panel1.TabIndex = 8
        Me.Panel1.Visible = False
        '
        'cbGap
        '
        Me.cbGap.Items.AddRange(New Object() {"Existence: 9 Extension: 2", "Existence: 8 Extension: 2", "Existence: 7 Extension: 2", "Existence: 12 Extension: 1", "Existence: 11 Extension: 1", "Existence: 10 Extension: 1"})
        Me.cbGap.Location = New System.Drawing.Point(88, 48)
        Me.cbGap.Name = "cbGap"
        Me.cbGap.Size = New System.Drawing.Size(168, 20)
        Me.cbGap.TabIndex = 3
        '
        'Ga
        '
        Me.Ga.Location = New System.Drawing.Point(8, 48)
        Me.Ga.Name = "Ga"
        Me.Ga.Size = New System.Drawing.Size(72, 23)
        Me.Ga.TabIndex = 2
        Me.Ga.Text = "ギャップコスト"
        Me.Ga.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cbMatrix
        '
        Me.cbMatrix.Items.AddRange(New Object() {"PAM30", "PAM70", "BLOSUM80", "BLOSUM62", "BLOSUM45"})
        Me.cbMatrix.Location = New System.Drawing.Point(128, 8)
        Me.cbMatrix.Name = "cbMatrix"
        Me.cbMatrix.Size = New System.Drawing.Size(128, 20)
        Me.cbMatrix.TabIndex = 1
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(8, 8)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(88, 23)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "スコア行列"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'radFilterON
        '
        Me.radFilterON.Checked = True
        Me.radFilterON.Location = New System.Drawing.Point(80, 96)
        Me.radFilterON.Name = "radFilterON"
        Me.radFilterON.Size = New System.Drawing.Size(48, 24)
        Me.radFilterON.TabIndex = 9
        Me.radFilterON.TabStop = True
        Me.radFilterON.Text = "ON"
        '
        'radFilterOFF
        '
        Me.radFilterOFF.Location = New System.Drawing.Point(144, 96)
        Me.radFilterOFF.Name = "radFilterOFF"
        Me.radFilterOFF.Size = New System.Drawing.Size(56, 24)
        Me.radFilterOFF.TabIndex = 10
        Me.radFilterOFF.Text = "OFF"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.btnDefault)
        Me.Panel2.Controls.Add(Me.txtOption)
        Me.Panel2.Controls.Add(Me.Label5)
        Me.Panel2.Controls.Add(Me.btnCancel)
        Me.Panel2.Controls.Add(Me.btnOK)
        Me.Panel2.Location = New System.Drawing.Point(8, 288)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(272, 78)
        Me.Panel2.TabIndex = 13
        '
        'btnDefault
        '
        Me.btnDefault.Location = New System.Drawing.Point(104, 44)
        Me.btnDefault.Name = "btnDefault"
        Me.btnDefault.TabIndex = 17
        Me.btnDefault.Text = "既定値"
        '
        'txtOption
        '
        Me.txtOption.Location = New System.Drawing.Point(102, 4)
        Me.txtOption.Name = "txtOption"
        Me.txtOption.Size = New System.Drawing.Size(154, 19)
        Me.txtOption.TabIndex = 16
        Me.txtOption.Text = ""
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(8, 4)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(96, 23)
        Me.Label5.TabIndex = 15
        Me.Label5.Text = "その他のオプション"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(190, 44)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.TabIndex = 14
        Me.btnCancel.Text = "キャンセル"
        '
        'btnOK
        '
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOK.Location = New System.Drawing.Point(16, 44)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.TabIndex = 13
        Me.btnOK.Text = "OK"
        '
        'cbLimit
        '
        Me.cbLimit.Items.AddRange(New Object() {"All organisms", "Viruses [ORGN]", "Archaea [ORGN]", "Bacteria [ORGN]", "Eukaryota [ORGN]", "Viridiplantae [ORGN]", "Fungi [ORGN]", "Metazoa [ORGN]", "Arthropoda [ORGN]", "Vertebrata [ORGN]", "Mammalia [ORGN]", "Rodentia [ORGN]", "Primates [ORGN]", "Aeropyrum pernix [ORGN]", "Aquifex aeolicus [ORGN]", "Arabidopsis thaliana [ORGN]", "Bacillus subtilis [ORGN]", "Bos taurus [ORGN]", "Caenorhabditis elegans [ORGN]", "Canis familiaris[ORGN]", "Danio rerio [ORGN]", "Dictyostelium discoideum [ORGN]", "Drosophila melanogaster [ORGN]", "Escherichia coli [ORGN]", "Gallus gallus [ORGN]", "Homo sapiens [ORGN]", "Human immunodeficiency virus type 1 [ORGN]", "Methanococcus jannaschii [ORGN]", "Mus musculus [ORGN]", "Oryctolagus cuniculus [ORGN]", "Oryza sativa [ORGN]", "Ovis aries [ORGN]", "Plasmodium falciparum [ORGN]", "Rattus norvegicus [ORGN]", "Saccharomyces cerevisiae [ORGN]", "Schizosaccharomyces pombe [ORGN]", "Xenopus tropicalis[ORGN]", "Simian immunodeficiency virus [ORGN]", "Sus scrofa[ORGN]", "Synechocystis PCC6803 [ORGN]", "Takifugu rubripes [ORGN]", "Xenopus laevis [ORGN]", "Zea mays [ORGN]"})
        Me.cbLimit.Location = New System.Drawing.Point(80, 56)
        Me.cbLimit.Name = "cbLimit"
        Me.cbLimit.Size = New System.Drawing.Size(208, 20)
        Me.cbLimit.TabIndex = 14
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(16, 56)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(56, 24)
        Me.Label6.TabIndex = 15
        Me.Label6.Text = "生物種"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(16, 16)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(56, 23)
        Me.Label7.TabIndex = 16
        Me.Label7.Text = "部分配列"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtSubFrom
        '
        Me.txtSubFrom.Location = New System.Drawing.Point(80, 16)
        Me.txtSubFrom.Name = "txtSubFrom"
        Me.txtSubFrom.Size = New System.Drawing.Size(80, 19)
        Me.txtSubFrom.TabIndex = 17
        Me.txtSubFrom.Text = ""
        '
        'txtSubTo
        '
        Me.txtSubTo.Location = New System.Drawing.Point(208, 16)
        Me.txtSubTo.Name = "txtSubTo"
        Me.txtSubTo.Size = New System.Drawing.Size(80, 19)
        Me.txtSubTo.TabIndex = 18
        Me.txtSubTo.Text = ""
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(176, 24)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(16, 8)
        Me.Label8.TabIndex = 19
        Me.Label8.Text = "-"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'OptionForm_NCBI
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.ClientSize = New System.Drawing.Size(290, 368)
        Me.ControlBox = False
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.txtSubTo)
        Me.Controls.Add(Me.txtSubFrom)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.cbLimit)
        Me.Controls.Add(Me.radFilterOFF)
        Me.Controls.Add(Me.radFilterON)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.cbWordsize)
        Me.Controls.Add(Me.txtExpect)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Panel2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "OptionForm_NCBI"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "検索オプション"
        Me.TopMost = True
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
