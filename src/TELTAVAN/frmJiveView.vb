' Shows a report file in an embedded viewer as a modal dialog, then hands the window's final
' position and size back to the caller. jiv_preview applies the caller's geometry, loads the file
' and blocks in ShowDialog. Closing by button, F1 or the title bar runs cmdClose_click, which
' records the geometry and ends the dialog. jiv_preview then copies the recorded values into its
' ByRef arguments.
Partial Public Class frmJiveView

    Dim old_height As Integer
    Dim base_height As Integer
    Dim base_width As Integer
    Dim old_width As Integer

    Dim base_xlen As Integer
    Dim base_xpos As Integer
    Dim base_ypos As Integer
    Dim base_ylen As Integer

    Private Sub Fnc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles xb1.Click, xb2.Click

        ' The button is chosen by its control name, so renaming xb1 or xb2 silently stops the
        ' dispatch.
        Select Case sender.name

            Case "xb1" '//終了
                Call cmdClose_click()

            Case "xb2" '印刷
                Call cmdPrint_click()

        End Select

    End Sub

    Private Sub Fnc_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) _
    Handles Me.KeyDown

        Select Case e.KeyCode

            Case System.Windows.Forms.Keys.F1 '終了
                Call cmdClose_click()

            Case System.Windows.Forms.Keys.F12 '実行     
                Call cmdPrint_click()

            Case System.Windows.Forms.Keys.Pause
                ' Pause moves the window to the screen's top-left corner and shrinks it to its
                ' minimum size.
                Me.Location = New System.Drawing.Point(0, 0)
                Me.Size = New System.Drawing.Size(Me.MinimumSize.Width, Me.MinimumSize.Height)

        End Select

    End Sub


    Sub jiv_preview(ByRef xpos As Single, ByRef ypos As Single, ByRef xlen As Single, _
                    ByRef ylen As Single, ByRef viewdata As String, ByRef titol As String)

        '------------------------------------------------------------------------------
        'モーダルフォームオープン
        '------------------------------------------------------------------------------

        ' A position or size of all zeros keeps the designer's placement.
        If xpos <> 0 Or ypos <> 0 Then
            Me.Location = New System.Drawing.Point(xpos, ypos)
        End If
        If xlen <> 0 Or ylen <> 0 Then
            Me.Size = New System.Drawing.Size(xlen, ylen)
        End If

        Me.Text = titol

        Me.JiveViewCtrl1.FileName = viewdata
        Me.JiveViewCtrl1.Page = 1
        Me.JiveViewCtrl1.Show()
        Me.JiveViewCtrl1.ToolBar = -1 'jiveのツールバー表示

        ' Execution waits here until cmdClose_click sets DialogResult.
        Me.ShowDialog()

        ' Writing back through ByRef lets the caller pass these values to the next call and reopen
        ' the window where it was left.
        xpos = base_xpos
        ypos = base_ypos
        xlen = base_xlen
        ylen = base_ylen

        Me.Close()

    End Sub

    Private Sub frm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        base_height = Me.Height
        base_width = Me.Width
        old_height = Me.Height
        old_width = Me.Width
    End Sub


    Private Sub frm_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing

        ' Closing from the title bar also records the geometry.
        Call cmdClose_click()

    End Sub

    Private Sub cmdClose_click()

        ' Geometry is stored only in the normal state, so a maximized close keeps earlier values;
        ' never-set values stay zero, which the next call treats as keeping the designer's
        ' placement.
        If Me.WindowState = FormWindowState.Normal Then
            base_xpos = Me.Left
            base_ypos = Me.Top
            base_xlen = Me.Width
            base_ylen = Me.Height
        End If

        ' The dialog ends through its result: under Mono, hiding it leaves the calling window disabled.
        Me.DialogResult = DialogResult.Cancel

    End Sub

    Private Sub cmdPrint_click()

        ' Any error from the print setup or dialog jumps to L0 and is ignored.
        On Error GoTo L0

        JiveViewCtrl1.MinPage = 1
        ' The range always covers every page of the loaded file.
        JiveViewCtrl1.MaxPage = JiveViewCtrl1.PageCount
        JiveViewCtrl1.Copies = 1
        JiveViewCtrl1.PrintDialog()

L0:

        Return

    End Sub


    Private Sub frm_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Resize

        If Me.WindowState = FormWindowState.Minimized Then
            Exit Sub
        End If

        ' For example, an 800x600 form with a 25-pixel toolbar gives a viewer of 770x525.
        JiveViewCtrl1.Width = Me.Width - 30
        JiveViewCtrl1.Height = Me.Height - ToolStrip1.Height - 50

    End Sub

End Class
