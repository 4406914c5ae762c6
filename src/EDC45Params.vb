' Edits three parameter sets from Form1.EDCInfo through a private working copy, so nothing reaches
' Form1 until Update is pressed. The constructor fills the copy. After that, the section combo
' drives a save-then-load cycle: the fields on screen are written back to the slot last shown, and
' the newly chosen slot is displayed. Update saves the shown slot, copies all three slots to
' Form1.EDCInfo and flags each one as changed. Cancel closes the form and discards the copy.
Option Strict On

Public Class EDC45Params

    ''' <summary>
    ''' Working copies indexed by the section combo's SelectedIndex; New fills slots 0 to 2, and
    ''' only those are read or written.
    ''' </summary>
    Dim tmpEDC(3) As EDCClass
    ''' <summary>
    ''' Slot whose values are on screen. It stays -1 until the first LoadParams, so SaveParams does
    ''' nothing during start-up.
    ''' </summary>
    Dim currentParam As Integer = -1

    Public Sub New()

        InitializeComponent()
        tmpEDC(0) = New EDCClass("", "", 0, False, False, "", "", 0, DateTime.Now, "", "")
        tmpEDC(1) = New EDCClass("", "", 0, False, False, "", "", 0, DateTime.Now, "", "")
        tmpEDC(2) = New EDCClass("", "", 0, False, False, "", "", 0, DateTime.Now, "", "")


        ' Must run before the index is set, because setting it can raise SelectedIndexChanged,
        ' whose LoadParams reads tmpEDC.
        Call BuildParamList()
        cbSection.SelectedIndex = 0
        Call LoadParams()
        Me.Show()
    End Sub


    Public Sub LoadParams()
        Dim idx As Integer = cbSection.SelectedIndex


        tbWebRef.Text = tmpEDC(idx).WebRef
        tbUpdMin.Text = tmpEDC(idx).UpdMin.ToString()
        cbOnceDaily.Checked = tmpEDC(idx).OnceDaily
        cbAddFname.Checked = tmpEDC(idx).AddFname
        tbFileName.Text = tmpEDC(idx).FileName
        tbTextFileName.Text = tmpEDC(idx).TextFileName
        tbMinSize.Text = tmpEDC(idx).MinSize.ToString()
        tbPNode.Text = tmpEDC(idx).PNode
        tbSubKey.Text = tmpEDC(idx).SubKey
        ' Recording the slot here lets SaveParams write to the section just left rather than the
        ' one newly chosen.
        currentParam = idx
    End Sub

    Public Sub BuildParamList()
        Dim j As Integer
        For j = 0 To 2
            tmpEDC(j).WebRef = Form1.EDCInfo(j).WebRef
            tmpEDC(j).UpdMin = Form1.EDCInfo(j).UpdMin
            tmpEDC(j).OnceDaily = Form1.EDCInfo(j).OnceDaily
            tmpEDC(j).AddFname = Form1.EDCInfo(j).AddFname
            tmpEDC(j).FileName = Form1.EDCInfo(j).FileName
            tmpEDC(j).TextFileName = Form1.EDCInfo(j).TextFileName
            tmpEDC(j).MinSize = Form1.EDCInfo(j).MinSize
            tmpEDC(j).PNode = Form1.EDCInfo(j).PNode
            tmpEDC(j).SubKey = Form1.EDCInfo(j).SubKey
        Next
    End Sub

    Private Sub cbSection_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbSection.SelectedIndexChanged
        ' Save must come before load; in the other order, the edits made to the section being left
        ' would be lost.
        Call SaveParams()
        Call LoadParams()
    End Sub

    Public Sub SaveParams()
        Dim idx As Integer = currentParam
        If idx < 0 Then Exit Sub

        tmpEDC(idx).WebRef = tbWebRef.Text
        ' CInt rounds to even, so "2.5" is stored as 2. A box that holds no number keeps the value it had.
        If IsNumeric(tbUpdMin.Text) Then tmpEDC(idx).UpdMin = CInt(tbUpdMin.Text)
        tmpEDC(idx).OnceDaily = cbOnceDaily.Checked
        tmpEDC(idx).AddFname = cbAddFname.Checked
        tmpEDC(idx).FileName = tbFileName.Text
        tmpEDC(idx).TextFileName = tbTextFileName.Text
        If IsNumeric(tbMinSize.Text) Then tmpEDC(idx).MinSize = CInt(tbMinSize.Text)
        tmpEDC(idx).PNode = tbPNode.Text
        tmpEDC(idx).SubKey = tbSubKey.Text

    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnUpdate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnUpdate.Click
        Dim i As Integer

        ' Picks up edits to the section on screen, which no combo change has saved yet.
        Call SaveParams()

        For i = 0 To 2

            Form1.EDCInfo(i).WebRef = tmpEDC(i).WebRef
            Form1.EDCInfo(i).UpdMin = tmpEDC(i).UpdMin
            Form1.EDCInfo(i).OnceDaily = tmpEDC(i).OnceDaily
            Form1.EDCInfo(i).AddFname = tmpEDC(i).AddFname
            Form1.EDCInfo(i).FileName = tmpEDC(i).FileName
            Form1.EDCInfo(i).TextFileName = tmpEDC(i).TextFileName
            Form1.EDCInfo(i).MinSize = tmpEDC(i).MinSize
            ' Every section is flagged, whether edited or not.
            Form1.EDCInfo(i).Change = True
            Form1.EDCInfo(i).PNode = tmpEDC(i).PNode
            Form1.EDCInfo(i).SubKey = tmpEDC(i).SubKey


        Next

        Me.Close()
    End Sub

    Private Sub tbMinSize_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbMinSize.LostFocus
        Dim lval As Integer
        'check valid number
        Try

            ' CInt throws on text such as "abc" and rounds "0.4" to 0, which then fails the check
            ' below. The value is only reported here; SaveParams decides what is stored.
            lval = CInt(tbMinSize.Text)
        Catch ex As Exception
            MessageBox.Show("Invalid entry, must be number.", "Error")
            tbMinSize.Focus()
            Exit Sub
        End Try
        If lval < 1 Then
            MessageBox.Show("Invalid entry, must be 1 or greater.", "Error")
            tbMinSize.Focus()
            Exit Sub
        End If

    End Sub

    Private Sub tbUpdMin_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbUpdMin.LostFocus
        Dim lval As Integer
        'check valid number
        Try

            ' Same check as for tbMinSize: focus returns to the box, but the text is left as
            ' typed.
            lval = CInt(tbUpdMin.Text)
        Catch ex As Exception
            MessageBox.Show("Invalid entry, must be number.", "Error")
            tbUpdMin.Focus()
            Exit Sub
        End Try
        If lval < 1 Then
            MessageBox.Show("Invalid entry, must be 1 or greater.", "Error")
            tbUpdMin.Focus()
            Exit Sub
        End If

    End Sub
End Class
