Imports System.Windows.Forms
Imports Xunit

' Each job through Form1 as the program runs it: the form shown and activated (its handlers use
' Form.ActiveForm), its buttons pressed with PerformClick.
Public Class Form1Tests

    ''' <summary>
    ''' Shows and activates a new Form1, then pumps messages for up to ten seconds until it becomes
    ''' Form.ActiveForm. The assert fails the test if the form never activates, because the handlers
    ''' under test read Form.ActiveForm.
    ''' </summary>
    Private Shared Function ShownForm() As Form1
        Dim f As New Form1()
        f.Show()
        f.Activate()
        Dim until As Date = Now.AddSeconds(10)
        Do While Form.ActiveForm IsNot f And Now < until
            Application.DoEvents()
        Loop
        Assert.Same(f, Form.ActiveForm)
        Return f
    End Function

    <Fact>
    Public Sub JikouShowsFactorialAndDigitCount()
        Using f As Form1 = ShownForm()
            f.txtN.Text = "25"
            f.NumericUpDown1.Value = 8
            f.cmdJikou.PerformClick()
            ' 25! is 15511210043330985984000000, which has 26 digits. Trim allows for padding
            ' around the digit count in the label.
            Assert.Equal("15511210043330985984000000", f.txtNP.Text)
            Assert.Equal("26", Trim(f.lblKeta.Text))
        End Using
    End Sub

    <Theory>
    <InlineData(0)>
    <InlineData(10)>
    Public Sub JikouWithKOutOfRangeShowsMessageAndComputesNothing(k As Integer)
        ' Both 0 and 10 must be rejected, so the valid range for the up-down value lies strictly
        ' between them.
        Using f As Form1 = ShownForm()
            f.txtN.Text = "25"
            f.NumericUpDown1.Value = k
            Dim boxes As Integer = 0
            ' The message box is modal; this timer runs inside its loop and closes it.
            Using closer As New Timer()
                closer.Interval = 100
                AddHandler closer.Tick,
                    Sub()
                        ' While the click runs, any open form other than f is taken to be the
                        ' message box. Exit For closes at most one form per tick.
                        For Each box As Form In Application.OpenForms
                            If box IsNot f Then
                                boxes += 1
                                box.Close()
                                Exit For
                            End If
                        Next
                    End Sub
                closer.Start()
                f.cmdJikou.PerformClick()
            End Using
            ' Exactly one message box must have appeared before PerformClick returned.
            Assert.Equal(1, boxes)
            Assert.Equal("", f.txtNP.Text)
            Assert.Equal("", f.lblKeta.Text)
        End Using
    End Sub

    <Fact>
    Public Sub ClearEmptiesNResultSecondsAndDigits()
        Using f As Form1 = ShownForm()
            f.txtN.Text = "10"
            ' A computation runs first so that Clear has filled fields to empty.
            f.cmdJikou.PerformClick()
            f.cmdClear.PerformClick()
            Assert.Equal("", f.txtN.Text)
            Assert.Equal("", f.txtNP.Text)
            Assert.Equal("", f.lblTime.Text)
            Assert.Equal("", f.lblKeta.Text)
        End Using
    End Sub

    <Fact>
    Public Sub CloseClosesTheForm()
        ' No Using here, because the close button is expected to dispose the form itself; closing
        ' a form opened with Show disposes it.
        Dim f As Form1 = ShownForm()
        f.cmdClose.PerformClick()
        Assert.True(f.IsDisposed)
    End Sub

End Class
