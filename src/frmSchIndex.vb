Option Strict On
Public Class frmSchIndex

    Public Sub New()
        MyBase.New()

        InitializeComponent()

    End Sub

    Private Sub lstSchedule_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstSchedule.SelectedIndexChanged

        Dim tmp() As String

        ' After a double-click, Mono raises this for the click's mouse-up once the dialog has closed
        ' and the list has been reread, with nothing selected.
        If lstSchedule.SelectedIndex < 0 Then Exit Sub

        ' lstSchIdx is a hidden list parallel to lstSchedule. Both are Sorted, and each hidden item
        ' starts with its visible row's text, so both orderings match.
        lstSchIdx.SelectedIndex = lstSchedule.SelectedIndex

        ' Hidden items are "row,SchNo", so the last field is the schedule number.
        tmp = Split(CStr(lstSchIdx.Items(lstSchIdx.SelectedIndex)), ",")

        SchCurIdx = CInt(tmp(UBound(tmp)))

        btnUpd.Enabled = True
        btnDel.Enabled = True

    End Sub

    ''' <summary>
    ''' The list is reread on every activation, and when the frmSchedule dialog closes, since under
    ''' Mono the return to this form does not always activate it again.
    ''' </summary>
    Private Sub frmSchIndex_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated

        Call ReadSchedule()

        Call SetSchedule()
        Call CheckSchedule()

    End Sub

    Private Sub SetSchedule()

        Dim i As Integer
        Dim wk As String
        Dim setF As Boolean

        lstSchedule.Items.Clear()
        lstSchIdx.Items.Clear()

        For i = 1 To SchCount

            setF = True

            wk = Format(SchDateTime(i), "yyyy/MM/dd HH:mm") & " [" & SchStNm(SchStatus(i)) & "] " & SchTitle(i) & "(" & SchMailCount(i) & "件)"

            If ckPast.Checked Then
                ' The comparison uses zero-padded, fixed-width strings to minute precision, so an
                ' entry at the current minute already counts as past.
                If Format(SchDateTime(i), "yyyy/MM/dd HH:mm") <= Format(Now, "yyyy/MM/dd HH:mm") Then
                    setF = False
                End If
            End If

            If setF = True Then
                lstSchedule.Items.Add(wk)
                lstSchIdx.Items.Add(wk & "," & SchNo(i))
            End If
            ' Hidden past entries raise SchMaxIdx too, so a new schedule never takes their number.
            ' It is never lowered here.
            If SchNo(i) >= SchMaxIdx Then
                SchMaxIdx = SchNo(i)
            End If
        Next i

    End Sub

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click

        Dim frmSc As frmSchedule
        frmSc = New frmSchedule

        ' Reset to 0, unlike ShowSchedule, which leaves the selected SchNo in SchCurIdx.
        SchCurIdx = 0

        frmSc.ShowDialog()
        Call frmSchIndex_Activated(Me, e)

    End Sub

    Private Sub btnUpd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpd.Click

        Call ShowSchedule()

    End Sub

    Private Sub ShowSchedule()

        Dim frmSc As frmSchedule
        frmSc = New frmSchedule

        frmSc.ShowDialog()
        Call frmSchIndex_Activated(Me, EventArgs.Empty)

        btnUpd.Enabled = False
        btnDel.Enabled = False

    End Sub

    Private Sub btnDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDel.Click

        Dim i As Integer

        ' Maps the selected SchNo to its array slot.
        For i = 1 To SchCount
            If SchNo(i) = SchCurIdx Then
                SchIdx = i
            End If
        Next i

        ' A SchNo of 0 makes SaveSchedule skip the entry, and the reread then closes the gap.
        SchNo(SchIdx) = 0

        Call SaveSchedule()
        Call ReadSchedule()
        Call SetSchedule()

        btnUpd.Enabled = False
        btnDel.Enabled = False

        Call CheckSchedule()

    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub frmSchIndex_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        btnUpd.Enabled = False
        btnDel.Enabled = False

    End Sub

    Private Sub ckPast_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ckPast.CheckedChanged

        Call SetSchedule()

    End Sub

    Private Sub lstSchedule_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstSchedule.DoubleClick

        Call ShowSchedule()

    End Sub

End Class
