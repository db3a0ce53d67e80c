' A Windows form that reads a number string and a digit k from 1 to 9, then passes both to
' FKAIJYO. It shows the returned string, its length and the elapsed whole seconds; Clear empties
' those fields.
Imports TabaichoKaijyo.Module1
Partial Public Class Form1

    Public Sub New()
        MyBase.New()

        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        '初期化後の処理はこの後に追加してください。
    End Sub

    Private Sub cmdjikou_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdJikou.Click
        Dim k As Integer
        Dim sHour0 As Integer
        Dim sMin0 As Integer
        Dim sSec0 As Integer
        Dim eHour1 As Integer
        Dim eMin1 As Integer
        Dim eSec1 As Integer
        Dim etime As Integer
        ' Val turns non-numeric text into 0, which the range check then rejects.
        k = Val(NumericUpDown1.Text)
        If k > 9 Or k < 1 Then
            MsgBox("Error kが適切な値ではありません")
            Exit Sub
        End If

        sHour0 = Hour(Now)
        sMin0 = Minute(Now)
        sSec0 = Second(Now)
        lblTime.Text = "実行中"
        Dim nn As String
        Dim nnp As String
        txtNP.Text = ""
        lblKeta.Text = ""
        ' Repaints before the long call so the cleared fields and the running label are visible.
        Form.ActiveForm.Refresh()
        Cursor.Current = Cursors.WaitCursor
        nn = txtN.Text
        nnp = FKAIJYO(nn, k)
        txtNP.Text = nnp
        ' Str puts a leading space before a positive length.
        lblKeta.Text = Str(Len(nnp))

        eHour1 = Hour(Now)
        eMin1 = Minute(Now)
        eSec1 = Second(Now)
        ' For example, a start of 10:59:50 and an end of 11:00:05 give 3600 - 3540 - 45 = 15
        ' seconds.
        etime = (eHour1 - sHour0) * 60 * 60 + (eMin1 - sMin0) * 60 + (eSec1 - sSec0)
        ' A run that passes midnight adds the day's seconds.
        If etime < 0 Then etime = etime + 24 * 60 * 60
        lblTime.Text = Str(etime)
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub cmdClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClear.Click
        txtN.Text = ""
        txtNP.Text = ""
        lblTime.Text = ""
        lblKeta.Text = ""
        Form.ActiveForm.Refresh()
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Form.ActiveForm.Close()
    End Sub

End Class
