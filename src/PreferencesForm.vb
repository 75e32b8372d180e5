''' <summary>
''' Lets the user edit the owning main form's queue limit and the face and size of three fonts:
''' FASTA, graph and table. Load copies the owner's values into pending fields, and each font button
''' may replace one face/size pair through a font dialog. OK then writes the queue choice and all
''' six pending values back to the owner, so nothing reaches the owner before OK. Owner must be a
''' BlastStation.MainForm before Load runs, because every CType here depends on it.
''' </summary>
Public Class PreferencesForm

    Public Sub New()
        MyBase.New()

        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Pending copies of the owner's font settings; if no dialog was accepted, OK writes them back
    ''' unchanged.
    ''' </summary>
    Dim fastaFontface As String
    Dim fastaFontsize As Integer
    Dim graphFontface As String
    Dim graphFontsize As Integer
    Dim tableFontface As String
    Dim tableFontsize As Integer

    Private Sub PreferencesForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The combo's items are compared as text, so the number is converted to its string form to
        ' match an item.
        cbQueue.SelectedItem = CStr(CType(Owner, BlastStation.MainForm).maxQueue)

        fastaFontface = CType(Owner, BlastStation.MainForm).fastaFontface
        fastaFontsize = CType(Owner, BlastStation.MainForm).fastaFontsize
        graphFontface = CType(Owner, BlastStation.MainForm).graphFontface
        graphFontsize = CType(Owner, BlastStation.MainForm).graphFontsize
        tableFontface = CType(Owner, BlastStation.MainForm).tableFontface
        tableFontsize = CType(Owner, BlastStation.MainForm).tableFontsize

    End Sub


    Private Sub btnFastaFont_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFastaFont.Click
        Dim fontDialog As New System.Windows.Forms.FontDialog
        ' The dialog starts from the owner's current font, not the pending field, so reopening it
        ' shows the owner's font rather than an earlier accepted pick.
        fontDialog.Font = New Font( _
            CType(Owner, BlastStation.MainForm).fastaFontface, _
            CType(Owner, BlastStation.MainForm).fastaFontsize)
        ' Limits the sizes the dialog offers to 6 through 14 points.
        fontDialog.MaxSize = 14
        fontDialog.MinSize = 6
        fontDialog.FontMustExist = True
        fontDialog.AllowVerticalFonts = False
        fontDialog.ShowColor = False
        fontDialog.ShowEffects = False
        fontDialog.FixedPitchOnly = False
        fontDialog.AllowVectorFonts = True
        ' Any result other than Cancel, such as OK, counts as acceptance.
        If (fontDialog.ShowDialog() <> Windows.Forms.DialogResult.Cancel) Then
            fastaFontface = fontDialog.Font.Name
            ' Font.Size is a Single, and CInt rounds to the nearest integer with halves going to
            ' even, so 10.5 becomes 10 and 11.5 becomes 12.
            fastaFontsize = CInt(fontDialog.Font.Size)
        End If

    End Sub

    ''' <summary>
    ''' Works like the FASTA handler, but for the graph face/size pair.
    ''' </summary>
    Private Sub btnGraphFont_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnGraphFont.Click
        Dim fontDialog As New System.Windows.Forms.FontDialog
        fontDialog.Font = New Font( _
            CType(Owner, BlastStation.MainForm).graphFontface, _
            CType(Owner, BlastStation.MainForm).graphFontsize)
        fontDialog.MaxSize = 14
        fontDialog.MinSize = 6
        fontDialog.FontMustExist = True
        fontDialog.AllowVerticalFonts = False
        fontDialog.ShowColor = False
        fontDialog.ShowEffects = False
        fontDialog.FixedPitchOnly = False
        fontDialog.AllowVectorFonts = True
        If (fontDialog.ShowDialog() <> Windows.Forms.DialogResult.Cancel) Then
            graphFontface = fontDialog.Font.Name
            graphFontsize = CInt(fontDialog.Font.Size)
        End If

    End Sub

    ''' <summary>
    ''' Works like the FASTA handler, but for the table face/size pair.
    ''' </summary>
    Private Sub btnTableFont_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnTableFont.Click
        Dim fontDialog As New System.Windows.Forms.FontDialog
        fontDialog.Font = New Font( _
            CType(Owner, BlastStation.MainForm).tableFontface, _
            CType(Owner, BlastStation.MainForm).tableFontsize)
        fontDialog.MaxSize = 14
        fontDialog.MinSize = 6
        fontDialog.FontMustExist = True
        fontDialog.AllowVerticalFonts = False
        fontDialog.ShowColor = False
        fontDialog.ShowEffects = False
        fontDialog.FixedPitchOnly = False
        fontDialog.AllowVectorFonts = True
        If (fontDialog.ShowDialog() <> Windows.Forms.DialogResult.Cancel) Then
            tableFontface = fontDialog.Font.Name
            tableFontsize = CInt(fontDialog.Font.Size)
        End If

    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click

        ' CInt turns the selected text into a number, so "3" gives 3; with no selection,
        ' SelectedItem is Nothing and CInt yields 0.
        CType(Owner, BlastStation.MainForm).maxQueue = CInt(cbQueue.SelectedItem)

        CType(Owner, BlastStation.MainForm).fastaFontface = fastaFontface
        CType(Owner, BlastStation.MainForm).fastaFontsize = fastaFontsize
        CType(Owner, BlastStation.MainForm).graphFontface = graphFontface
        CType(Owner, BlastStation.MainForm).graphFontsize = graphFontsize
        CType(Owner, BlastStation.MainForm).tableFontface = tableFontface
        CType(Owner, BlastStation.MainForm).tableFontsize = tableFontsize

    End Sub


End Class
