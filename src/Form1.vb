''' <summary>
''' A Windows Forms window that works out an IPv4 subnet mask and the address range of each subnet
''' for the prefix length chosen in NumericUpDown1. The user types the first three octets into
''' TextBox1 to TextBox3. Key, focus and text handlers on those boxes accept only digits in the
''' range 0–255. They also lock octets left at "0" and raise the spinner's minimum to 8, 16 or 24 to
''' match. Each change of the spinner runs ShowMyMask, which writes the dotted mask into TextBox5,
''' and then ShowSubNet, which reads TextBox5 back and lists the ranges in TextBox6, so the two must
''' run in that order.
''' </summary>
Public Class Form1
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        '该调用是 Windows Form 设计器所必需的。
        InitializeComponent()

        '在 InitializeComponent() 调用之后添加任何初始化
    End Sub

    '主程序入口点
    <STAThread()> Public Shared Sub Main()
        ' STAThread is required by Windows Forms, and Application.Run blocks until this form
        ' closes.
        Application.Run(New Form1)
    End Sub

#Region " 功能 "

    ''' <summary>
    ''' Sets the top MyYmw bits of one octet and returns the result as decimal text: 3 gives
    ''' 128+64+32 = "224", and 0 skips the loop and gives "0". Str puts a leading space before a
    ''' positive number, which is why Trim is needed.
    ''' </summary>
    Public Function My2to10(ByVal MyYmw As Integer) As String
        Dim i, m As Integer
        For i = 1 To MyYmw
            m += 2 ^ (8 - i)
        Next i
        Return Trim(Str(m))
    End Function

    Public Sub ShowMyMask()
        Dim b As Integer = NumericUpDown1.Value, MyMask As String
        Select Case Int(b / 8)
            Case 1
                MyMask = "255." & My2to10(b Mod 8) & ".0.0"
            Case 2
                MyMask = "255.255." & My2to10(b Mod 8) & ".0"
            Case 3
                MyMask = "255.255.255." & My2to10(b Mod 8)
        End Select
        Me.TextBox5.Text = MyMask
    End Sub

    Public Sub ShowSubNet()
        Dim ZwdNumber As Integer = NumericUpDown1.Value
        ' Mod binds tighter than minus, so Num = 2^(8 - prefix Mod 8) is the step size in the
        ' partly masked octet. For /20, Num = 16 and SubNumber = 256/16 = 16 subnets. A prefix on
        ' an octet boundary, such as /16, gives Num = 256 and one subnet.
        Dim Num As Integer = 2 ^ (8 - ZwdNumber Mod 8)
        Dim SubNumber As Integer = 256 / Num
        Dim i As Integer
        Dim Net As String = "网络：" & Me.TextBox1.Text & "." & Me.TextBox2.Text & "." & Me.TextBox3.Text & "." & Me.TextBox4.Text
        Dim Mask As String = Net & vbCrLf & "掩码：" & Me.TextBox5.Text & "/" & Trim(Str(ZwdNumber))
        Dim Start, Finish As String
        ' The case decides which octet varies across the listed ranges: the second for /8–/15, the
        ' third for /16–/23 and the fourth for /24–/31.
        Select Case Int(ZwdNumber / 8)
            Case 1
                ' For /10, Num = 64, giving 4 subnets of 64*256*256 = 4194304 addresses each; the
                ' first is a.0.0.0 - a.63.255.255.
                Mask = Mask & vbCrLf & "划分：" & Trim(Str(SubNumber)) & "个子网,每个子网" & Trim(Str(Num * 256 * 256)) & "个地址" & vbCrLf
                For i = 0 To SubNumber - 1
                    Start = Trim(Me.TextBox1.Text) & "." & Trim(Str(i * Num)) & ".0.0"
                    Finish = Trim(Me.TextBox1.Text) & "." & Trim(Str((i + 1) * Num - 1)) & ".255.255"
                    Mask = Mask & vbCrLf & "(" & Trim(Str(i + 1)) & ")  " & Start & " - " & Finish
                Next i
            Case 2
                ' When the second octet is 0, the subnet count is multiplied by the 256 possible
                ' second octets. The ranges are still printed with 0 in that place, and a pattern
                ' line tells the user what to substitute.
                If Val(Me.TextBox2.Text) = 0 Then
                    Mask = Mask & vbCrLf & "划分：" & Trim(Str(SubNumber * 256)) & "个子网,每个子网" & Trim(Str(Num * 256)) & "个地址" & vbCrLf
                    For i = 0 To SubNumber - 1
                        Start = Trim(Me.TextBox1.Text) & "." & Trim(Me.TextBox2.Text) & "." & Trim(Str(i * Num)) & ".0"
                        Finish = Trim(Me.TextBox1.Text) & "." & Trim(Me.TextBox2.Text) & "." & Trim(Str((i + 1) * Num - 1)) & ".255"
                        Mask = Mask & vbCrLf & "(" & Trim(Str(i + 1)) & ")  " & Start & " - " & Finish
                    Next i
                    Dim Pattern As String = Trim(Me.TextBox1.Text) & ".X"
                    Mask &= vbCrLf & vbCrLf & "想获得更多的地址" & vbCrLf & "请将以上各地址范围 " & Pattern & vbCrLf & "中的X替换为1-255相应的数值"
                Else
                    Mask = Mask & vbCrLf & "划分：" & Trim(Str(SubNumber)) & "个子网,每个子网" & Trim(Str(Num * 256)) & "个地址" & vbCrLf
                    For i = 0 To SubNumber - 1
                        Start = Trim(Me.TextBox1.Text) & "." & Trim(Me.TextBox2.Text) & "." & Trim(Str(i * Num)) & ".0"
                        Finish = Trim(Me.TextBox1.Text) & "." & Trim(Me.TextBox2.Text) & "." & Trim(Str((i + 1) * Num - 1)) & ".255"
                        Mask = Mask & vbCrLf & "(" & Trim(Str(i + 1)) & ")  " & Start & " - " & Finish
                    Next i
                End If
            Case 3
                ' And here evaluates both sides without short-circuiting. With both octets 0, the
                ' subnet count is multiplied by 256*256.
                If Val(Me.TextBox2.Text) = 0 And Val(Me.TextBox3.Text) = 0 Then
                    Mask = Mask & vbCrLf & "划分：" & Trim(Str(SubNumber * 256 * 256)) & "个子网,每个子网" & Trim(Str(Num)) & "个地址" & vbCrLf
                    For i = 0 To SubNumber - 1
                        Start = Trim(Me.TextBox1.Text) & "." & Trim(Me.TextBox2.Text) & "." & Trim(Me.TextBox3.Text) & "." & Trim(Str(i * Num))
                        Finish = Trim(Me.TextBox1.Text) & "." & Trim(Me.TextBox2.Text) & "." & Trim(Me.TextBox3.Text) & "." & Trim(Str((i + 1) * Num - 1))
                        Mask = Mask & vbCrLf & "(" & Trim(Str(i + 1)) & ")  " & Start & " - " & Finish
                    Next i
                    Dim Pattern As String = Trim(Me.TextBox1.Text) & ".X.Y"
                    Mask &= vbCrLf & vbCrLf & "想获得更多的地址" & vbCrLf & "请将以上各地址范围 " & Pattern & vbCrLf & "中的X,Y分别替换为1-255相应的数值"
                ElseIf Val(Me.TextBox2.Text) <> 0 And Val(Me.TextBox3.Text) = 0 Then
                    Mask = Mask & vbCrLf & "划分：" & Trim(Str(SubNumber * 256)) & "个子网,每个子网" & Trim(Str(Num)) & "个地址" & vbCrLf
                    For i = 0 To SubNumber - 1
                        Start = Trim(Me.TextBox1.Text) & "." & Trim(Me.TextBox2.Text) & "." & Trim(Me.TextBox3.Text) & "." & Trim(Str(i * Num))
                        Finish = Trim(Me.TextBox1.Text) & "." & Trim(Me.TextBox2.Text) & "." & Trim(Me.TextBox3.Text) & "." & Trim(Str((i + 1) * Num - 1))
                        Mask = Mask & vbCrLf & "(" & Trim(Str(i + 1)) & ")  " & Start & " - " & Finish
                    Next i
                    Dim Pattern As String = Trim(Me.TextBox1.Text) & "." & Trim(Me.TextBox2.Text) & ".Y"
                    Mask &= vbCrLf & vbCrLf & "想获得更多的地址" & vbCrLf & "请将以上各地址范围 " & Pattern & vbCrLf & "中的Y替换为1-255相应的数值"
                Else
                    Mask = Mask & vbCrLf & "划分：" & Trim(Str(SubNumber)) & "个子网,每个子网" & Trim(Str(Num)) & "个地址" & vbCrLf
                    For i = 0 To SubNumber - 1
                        Start = Trim(Me.TextBox1.Text) & "." & Trim(Me.TextBox2.Text) & "." & Trim(Me.TextBox3.Text) & "." & Trim(Str(i * Num))
                        Finish = Trim(Me.TextBox1.Text) & "." & Trim(Me.TextBox2.Text) & "." & Trim(Me.TextBox3.Text) & "." & Trim(Str((i + 1) * Num - 1))
                        Mask = Mask & vbCrLf & "(" & Trim(Str(i + 1)) & ")  " & Start & " - " & Finish
                    Next i
                End If
        End Select
        ' The whole report is rebuilt on every call, replacing what TextBox6 held.
        Me.TextBox6.Text = Mask
    End Sub

#End Region

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' At start only the mask is shown; the range list appears once the spinner or an octet
        ' changes.
        ShowMyMask()
    End Sub

    Private Sub NumericUpDown1_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles NumericUpDown1.ValueChanged
        ' ShowSubNet reads TextBox5, so the mask must be refreshed first.
        ShowMyMask()
        ShowSubNet()
    End Sub

    Private Sub TextBox1_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TextBox1.MouseUp, TextBox2.MouseUp, TextBox3.MouseUp

        ' The call is late-bound to whichever box was clicked, so the next keystroke replaces the
        ' whole octet.
        sender.SelectAll()
    End Sub

    Private Sub TextBox1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox1.KeyPress, TextBox2.KeyPress, TextBox3.KeyPress

        ' Typing "." in a non-empty box jumps to the next octet. This relies on the three boxes
        ' having TabIndex 0, 1 and 2.
        If e.KeyChar = "." And sender.TextLength > 0 Then
            e.Handled = True
            Select Case sender.tabindex
                Case 0
                    TextBox2.Focus()
                Case 1
                    TextBox3.Focus()
            End Select
        End If
        ' Backspace in an empty second or third box puts "0" back and steps to the previous box.
        ' The "0" can then trigger the lock in the TextChanged handler.
        If e.KeyChar = ChrW(Keys.Back) And sender.TextLength = 0 Then
            Select Case sender.tabindex
                Case 1
                    Me.TextBox2.Text = "0"
                    Me.TextBox1.Focus()
                Case 2
                    Me.TextBox3.Text = "0"
                    Me.TextBox2.Focus()
            End Select
        End If
        ' And binds tighter than Or, so only digits and Backspace pass; every other key, including
        ' ".", is swallowed.
        If (e.KeyChar >= "0" And e.KeyChar <= "9" Or e.KeyChar = ChrW(Keys.Back)) = False Then
            e.Handled = True
        End If
    End Sub

    Private Sub TextBox1_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox1.LostFocus, TextBox2.LostFocus, TextBox3.LostFocus

        ' Leaving a box empty or above 255 shows a warning and clears the box.
        If Not (Val(sender.text) >= 0 And Val(sender.text) <= 255 And sender.TextLength > 0) Then
            MsgBox("错误的数据范围，请输入0－255的数字", MsgBoxStyle.Exclamation)
            sender.text = ""
        End If
    End Sub

    Private Sub TextBox1_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox1.GotFocus, TextBox2.GotFocus, TextBox3.GotFocus

        ' Entering the third box unlocks the second box as well, undoing the ReadOnly locks set on
        ' "0" values.
        Select Case sender.tabindex
            Case 1
                Me.TextBox2.ReadOnly = False
            Case 2
                Me.TextBox2.ReadOnly = False
                Me.TextBox3.ReadOnly = False
        End Select
    End Sub

    Private Sub TextBox1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox1.TextChanged, TextBox2.TextChanged, TextBox3.TextChanged
        ' Both octets at "0" lock the second box. A third box at "0" is locked here but is only
        ' unlocked again on focus.
        If Trim(Me.TextBox2.Text) = "0" And Trim(Me.TextBox3.Text) = "0" Then
            Me.TextBox2.ReadOnly = True
        Else
            Me.TextBox2.ReadOnly = False
        End If
        If Trim(Me.TextBox3.Text) = "0" Then
            Me.TextBox3.ReadOnly = True
        End If
        If Me.TextBox2.ReadOnly = True Then
            ' Minimum is set before Value because NumericUpDown rejects a Value below its current
            ' Minimum. Changing Value fires ValueChanged, which redraws the mask and ranges.
            NumericUpDown1.Minimum = 8
            NumericUpDown1.Value = 8
        ElseIf Me.TextBox3.ReadOnly = True Then
            NumericUpDown1.Minimum = 16
            NumericUpDown1.Value = 16
        ElseIf Me.TextBox4.ReadOnly = True Then
            NumericUpDown1.Minimum = 24
            NumericUpDown1.Value = 24
        End If

        ' Clearing TextBox1 raises this handler again with empty text, and that nested call skips
        ' ShowSubNet.
        If Val(Me.TextBox1.Text) >= 224 Or Val(Me.TextBox1.Text) = 127 Then
            MsgBox("对不起，这些地址是被保留的，你无法使用", MsgBoxStyle.Exclamation)
            Me.TextBox1.Text = ""
        End If
        If sender.text <> "" Then
            ShowSubNet()
        End If
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        ' This calls the same rebuild as the text and spinner handlers.
        ShowSubNet()
    End Sub

    ''' <summary>
    ''' End stops the process at once rather than closing the form.
    ''' </summary>
    Private Sub MenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem3.Click

        End
    End Sub

    Private Sub MenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem1.Click

        Dim frm As New Form2
        frm.ShowDialog()
        ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here.
        frm.Dispose()
    End Sub

End Class
