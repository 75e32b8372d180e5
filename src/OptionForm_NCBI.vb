''' <summary>
''' Dialog that edits a job's search options held on its owner, which must be a MainForm. Load
''' copies the owner's fields into the controls and picks a layout from dbtype: 0 gets nucleotide
''' word sizes, and any other value gets protein word sizes plus the matrix and gap-cost lists.
''' Update_cbGap fills the gap list from the selected matrix and relies on the shared gapcosts
''' string. OK checks and writes everything back to the owner. Default resets only the controls, so
''' the owner changes only when OK is clicked.
''' </summary>
Public Class OptionForm_NCBI
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Word-size choices are kept as text because they fill cbWordsize directly; OK converts the
    ''' selected one to Integer, so "11" is stored as 11.
    ''' </summary>
    Dim dna_wordsize() As String = {"7", "11", "15"}
    Dim protein_wordsize() As String = {"2", "3"}
    ''' <summary>
    ''' Each matrix has its own gap-cost list, and Update_cbGap picks the list by the matrix name.
    ''' </summary>
    Dim gapcosts_BLOSUM62() As String = {"Existence:  9 Extension: 2", _
    "Existence:  8 Extension: 2", _
    "Existence:  7 Extension: 2", _
    "Existence: 12 Extension: 1", _
    "Existence: 11 Extension: 1", _
    "Existence: 10 Extension: 1"}
    Dim gapcosts_PAM30() As String = {"Existence:  7 Extension: 2", _
    "Existence:  6 Extension: 2", _
    "Existence:  5 Extension: 2", _
    "Existence: 10 Extension: 1", _
    "Existence:  9 Extension: 1", _
    "Existence:  8 Extension: 1"}
    Dim gapcosts_PAM70() As String = {"Existence:  8 Extension: 2", _
    "Existence:  7 Extension: 2", _
    "Existence:  6 Extension: 2", _
    "Existence: 11 Extension: 1", _
    "Existence: 10 Extension: 1", _
    "Existence:  9 Extension: 1"}
    Dim gapcosts_BLOSUM80() As String = {"Existence:  8 Extension: 2", _
    "Existence:  7 Extension: 2", _
    "Existence:  6 Extension: 2", _
    "Existence: 11 Extension: 1", _
    "Existence: 10 Extension: 1", _
    "Existence:  9 Extension: 1"}
    Dim gapcosts_BLOSUM45() As String = {"Existence: 13 Extension: 3", _
    "Existence: 12 Extension: 3", _
    "Existence: 11 Extension: 3", _
    "Existence: 10 Extension: 3", _
    "Existence: 15 Extension: 2", _
    "Existence: 14 Extension: 2", _
    "Existence: 13 Extension: 2", _
    "Existence: 12 Extension: 2", _
    "Existence: 19 Extension: 1", _
    "Existence: 18 Extension: 1", _
    "Existence: 17 Extension: 1", _
    "Existence: 16 Extension: 1"}
    ''' <summary>
    ''' Gap-cost text that Update_cbGap should select. An empty string makes it select the matrix's
    ''' default index instead.
    ''' </summary>
    Dim gapcosts As String
    ''' <summary>
    ''' Index 4 in each list: for BLOSUM62 it selects "Existence: 11 Extension: 1", and for BLOSUM45
    ''' it selects "Existence: 15 Extension: 2".
    ''' </summary>
    Private Const default_gapcosts_BLOSUM62 As Integer = 4
    Private Const default_gapcosts_PAM30 As Integer = 4
    Private Const default_gapcosts_PAM70 As Integer = 4
    Private Const default_gapcosts_BLOSUM80 As Integer = 4
    Private Const default_gapcosts_BLOSUM45 As Integer = 4

    Private Sub OptionForm_NCBI_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' A stored 0 means no subrange was set, so the text box is not filled. OK writes 0 back
        ' when the box is empty.
        If CType(Me.Owner, MainForm).subfrom <> 0 Then
            Me.txtSubFrom.Text = CType(Me.Owner, MainForm).subfrom
        End If
        If CType(Me.Owner, MainForm).subto <> 0 Then
            Me.txtSubTo.Text = CType(Me.Owner, MainForm).subto
        End If
        Me.cbLimit.SelectedItem = CType(Me.Owner, MainForm).limit
        Me.cbWordsize.Items.Clear()

        Dim dbtype As Integer = CType(Me.Owner, MainForm).dbtype
        Me.txtExpect.Text = CType(Me.Owner, MainForm).expect
        If CType(Me.Owner, MainForm).filter = 1 Then
            Me.radFilterON.Checked = True
        Else
            Me.radFilterOFF.Checked = True
        End If
        Me.txtOption.Text = CType(Me.Owner, MainForm).addoption
        If dbtype = 0 Then
            ' With dbtype 0, the form is shortened by Panel1's height and Panel2 takes Panel1's
            ' place, which moves the nucleotide layout up.
            Me.Height = Me.Height - Me.Panel1.Height
            Me.Panel2.Location = Me.Panel1.Location
            Me.cbWordsize.Items.AddRange(dna_wordsize)
            Me.cbWordsize.SelectedItem = CType(CType(Me.Owner, MainForm).wordsize, String)
        Else
            Me.cbWordsize.Items.AddRange(protein_wordsize)
            Me.cbWordsize.SelectedItem = CType(CType(Me.Owner, MainForm).wordsize, String)
            Me.Panel1.Show()
            ' Selecting the matrix rebuilds cbGap at its default through SelectedIndexChanged;
            ' the job's own gap cost is then selected in it.
            Me.cbMatrix.SelectedItem = CType(Me.Owner, MainForm).matrix
            ' The second Update_cbGap call replaces the default selection made by the event with
            ' the saved gap text.
            gapcosts = CType(Me.Owner, MainForm).gapcosts
            Update_cbGap()
        End If
    End Sub

    Private Sub cbMatrix_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbMatrix.SelectedIndexChanged
        ' Gap strings differ between matrices, so a matrix change clears the previous choice and
        ' the list falls back to its default entry.
        Me.gapcosts = ""
        Update_cbGap()
    End Sub

    ''' <summary>
    ''' The list is rebuilt only for the five matrix names tested here. For any other selection,
    ''' cbGap keeps its current items and selection.
    ''' </summary>
    Private Sub Update_cbGap()
        If Me.cbMatrix.SelectedItem = "PAM30" Then
            Me.cbGap.Items.Clear()
            Me.cbGap.Items.AddRange(gapcosts_PAM30)
            If gapcosts = "" Then
                Me.cbGap.SelectedIndex = default_gapcosts_PAM30
            Else
                Me.cbGap.SelectedItem = gapcosts
            End If
        ElseIf Me.cbMatrix.SelectedItem = "PAM70" Then
            Me.cbGap.Items.Clear()
            Me.cbGap.Items.AddRange(gapcosts_PAM70)
            If gapcosts = "" Then
                Me.cbGap.SelectedIndex = default_gapcosts_PAM70
            Else
                Me.cbGap.SelectedItem = gapcosts
            End If
        ElseIf Me.cbMatrix.SelectedItem = "BLOSUM80" Then
            Me.cbGap.Items.Clear()
            Me.cbGap.Items.AddRange(gapcosts_BLOSUM80)
            If gapcosts = "" Then
                Me.cbGap.SelectedIndex = default_gapcosts_BLOSUM80
            Else
                Me.cbGap.SelectedItem = gapcosts
            End If
        ElseIf Me.cbMatrix.SelectedItem = "BLOSUM62" Then
            Me.cbGap.Items.Clear()
            Me.cbGap.Items.AddRange(gapcosts_BLOSUM62)
            If gapcosts = "" Then
                Me.cbGap.SelectedIndex = default_gapcosts_BLOSUM62
            Else
                Me.cbGap.SelectedItem = gapcosts
            End If
        ElseIf Me.cbMatrix.SelectedItem = "BLOSUM45" Then
            Me.cbGap.Items.Clear()
            Me.cbGap.Items.AddRange(gapcosts_BLOSUM45)
            If gapcosts = "" Then
                Me.cbGap.SelectedIndex = default_gapcosts_BLOSUM45
            Else
                Me.cbGap.SelectedItem = gapcosts
            End If
        End If
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' Text that cannot be read as a number is reported, and nothing is written.
        If Not IsNumeric(Me.txtExpect.Text) Or (Me.txtSubFrom.Text <> "" And Not IsNumeric(Me.txtSubFrom.Text)) Or (Me.txtSubTo.Text <> "" And Not IsNumeric(Me.txtSubTo.Text)) Then
            MsgBox("数値を入力してください。", MsgBoxStyle.Exclamation)
            ' Clearing DialogResult keeps a modal dialog from closing, so the user can correct the
            ' input. No owner field has been written at this point.
            Me.DialogResult = Windows.Forms.DialogResult.None
            Exit Sub
        End If
        If Me.txtSubFrom.Text <> "" Then
            ' Subrange text passed IsNumeric above, but CType to Integer still rounds a decimal
            ' entry such as "12.5".
            CType(Me.Owner, MainForm).subfrom = CType(Me.txtSubFrom.Text, Integer)
        Else
            CType(Me.Owner, MainForm).subfrom = 0
        End If
        If Me.txtSubTo.Text <> "" Then
            CType(Me.Owner, MainForm).subto = CType(Me.txtSubTo.Text, Integer)
        Else
            CType(Me.Owner, MainForm).subto = 0
        End If
        CType(Me.Owner, MainForm).limit = CType(Me.cbLimit.SelectedItem, String)
        CType(Me.Owner, MainForm).expect = CType(Me.txtExpect.Text, Double)
        CType(Me.Owner, MainForm).wordsize = CType(Me.cbWordsize.SelectedItem, Integer)
        CType(Me.Owner, MainForm).matrix = CType(Me.cbMatrix.SelectedItem, String)
        ' Gap cost and matrix are written for DNA jobs too, even though their controls are not
        ' filled for that layout.
        CType(Me.Owner, MainForm).gapcosts = CType(Me.cbGap.SelectedItem, String)
        If Me.radFilterON.Checked Then
            CType(Me.Owner, MainForm).filter = 1
        Else
            CType(Me.Owner, MainForm).filter = 0
        End If
        CType(Me.Owner, MainForm).addoption = Me.txtOption.Text
        ' The flag is set on every accepted OK, even when no value differs from what Load showed.
        CType(Me.Owner, MainForm).EverChangedFlag = True
    End Sub

    Private Sub btnDefault_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDefault.Click
        Me.txtSubFrom.Text = ""
        Me.txtSubTo.Text = ""
        ' Defaults come from MainForm's shared values, not from the owner instance.
        Me.cbLimit.SelectedItem = MainForm.default_limit
        Dim dbtype As Integer = CType(Me.Owner, MainForm).dbtype
        Me.txtExpect.Text = MainForm.default_expect
        If dbtype = 0 Then
            Me.cbWordsize.SelectedItem = CStr(MainForm.default_wordsize_dna)
        Else
            Me.cbWordsize.SelectedItem = CStr(MainForm.default_wordsize_p)
            Me.cbMatrix.SelectedItem = MainForm.default_matrix
            ' Selecting the same matrix again does not raise SelectedIndexChanged, so gapcosts is
            ' cleared and the list is rebuilt here, which selects index 4.
            Me.gapcosts = ""
            Update_cbGap()
        End If
        ' The filter always resets to ON, and the extra options text is emptied.
        Me.radFilterON.Checked = True
        Me.txtOption.Text = ""
    End Sub
End Class
