''' <summary>
''' Numeric keypad popup placed over RemoteControl: it builds thirteen buttons on load, and one
''' click handler appends digits or the dot, clears on Del, and on Enter writes a positive value to
''' RemoteControl's segment display and closes. Disposing the form re-enables RemoteControl.Timer1.
''' </summary>
Public Class Form1
    Private btn As ButtonDef
    Private btnText = {"0", "1", "2", "3", "4", "5", "6", "7", "8", "9", ".", "Del", "Enter"}


    Private Sub Form1_Disposed(sender As Object, e As EventArgs) Handles Me.Disposed
        RemoteControl.Timer1.Enabled = True

    End Sub

    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ModifyFre = False
        Me.Left = RemoteControl.Left + 120
        Me.Top = RemoteControl.Top + 140
        For i = 0 To 12
            ' Gives a 1-based column and 0-based row, three buttons per row; i=2 gives col 3, row
            ' 0, and i=12 (Enter) gives col 1, row 4.
            Dim col As Integer = If((i + 1) Mod 3 = 0, 3, (i + 1) Mod 3)
            Dim row As Integer = If((i + 1) Mod 3 = 0, ((i + 1) \ 3 - 1), (i + 1) \ 3)
            btn(i) = New Button With {
                .Name = "btn_" & i.ToString(0),
                .Text = btnText(i),
                .Location = New Point(col * 48 - 46, row * 26 + 24),
                .Size = New Size(If(.Text = "Enter", 142, 46), 24)
            }
            AddHandler btn(i).Click, AddressOf btn_Click
            Me.Controls.Add(btn(i))
        Next
    End Sub

    Private Sub btn_Click(sender As Object, e As EventArgs)
        Select Case (TryCast(sender, Button)).Name
            Case btn.Num0.Name, btn.Num1.Name, btn.Num2.Name, btn.Num3.Name, btn.Num4.Name, btn.Num5.Name, btn.Num6.Name, btn.Num7.Name, btn.Num8.Name, btn.Num9.Name, btn.Dot.Name
                TextBox1.Text &= (TryCast(sender, Button)).Text
            Case btn.Del.Name
                TextBox1.Text = ""
            Case btn.Enter.Name
                ModifyFre = True
                ' Val returns 0 for empty or non-numeric text, so such input shows the error.
                If Val(TextBox1.Text) > 0 Then
                    RemoteControl.AxiSeg_Display.Value = Val(TextBox1.Text)
                    Me.Close()
                Else
                    MsgBox("输入错误")
                End If
            Case Else

        End Select
    End Sub

End Class
