''' <summary>
''' Drives Form1 in-process through its real controls and event handlers, with no UI automation.
''' Open shows a form and pumps messages. Raise invokes a control's protected On... method by
''' reflection so the form's own handlers run, and Key and Type build keystrokes on top of it. Boxes
''' uses a UI-thread timer to answer the modal dialogs an action opens, which would otherwise block
''' the test forever. The tests cover startup defaults, mask text, subnet listings, octet entry and
''' validation, and the About box.
''' </summary>
Public Class Form1Tests

    ''' <summary>
    ''' Callers dispose the returned form with Using, so no window outlives its test.
    ''' </summary>
    Private Shared Function Open() As Form1
        Dim f As New Form1
        f.Show()
        ' Pumps pending messages so Load and the initial focus are settled before a test reads the
        ' controls.
        Application.DoEvents()
        Return f
    End Function

    ' Raises a control's event as a user's key or click would, through its protected On... method.
    Private Shared Sub Raise(ByVal c As Control, ByVal name As String, ByVal e As EventArgs)
        ' The lookup is on Control, so name must be a method declared there. Invoke dispatches
        ' virtually, so TextBox overrides and the form's handlers all run.
        GetType(Control).GetMethod(name, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(c, New Object() {e})
        Application.DoEvents()
    End Sub

    ' Presses a key in a box and tells whether the form dropped it.
    Private Shared Function Key(ByVal box As TextBox, ByVal c As Char) As Boolean
        Dim e As New KeyPressEventArgs(c)
        Raise(box, "OnKeyPress", e)
        ' The form's KeyPress handler sets Handled to swallow a key, so True means the key never
        ' reaches the box.
        Return e.Handled
    End Function

    ' Types into whichever box has the focus; each key the form lets through goes into that box.
    Private Shared Sub Type(ByVal f As Form1, ByVal keys As String)
        For Each c As Char In keys
            ' ActiveControl is re-read for each character because '.' moves the focus. For
            ' example, "192.168." ends with the focus on TextBox3. The focused control must be a
            ' TextBox.
            Dim box As TextBox = f.ActiveControl
            ' A raised OnKeyPress inserts nothing, so an accepted key is written over the
            ' selection by hand, as the box itself would do.
            If Not Key(box, c) Then box.SelectedText = c
        Next
    End Sub

    ' Runs the action and answers each modal box it opens with its accept button, else closes it;
    ' returns the boxes' titles. A box still open after its answer is closed and listed again.
    Private Shared Function Boxes(ByVal action As Action) As List(Of String)
        Dim shown As New List(Of String)
        ' This is a Windows Forms timer, so Tick runs on the UI thread even inside a modal
        ' dialog's message loop.
        Using t As New Timer With {.Interval = 100}
            AddHandler t.Tick, Sub()
                                   ' The snapshot is needed because closing a form changes
                                   ' OpenForms during the loop.
                                   For Each b As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                       If TypeOf b Is Form1 Then Continue For
                                       shown.Add(b.Text)
                                       ' Tag marks a box already answered once. If its accept
                                       ' button left it open, the next tick closes it and records
                                       ' its title a second time.
                                       If b.AcceptButton Is Nothing OrElse b.Tag IsNot Nothing Then
                                           b.Close()
                                       Else
                                           b.Tag = "answered"
                                           b.AcceptButton.PerformClick()
                                       End If
                                   Next
                               End Sub
            t.Start()
            ' Runs synchronously; a modal box blocks here until a tick closes it.
            action()
            Application.DoEvents()
        End Using
        Return shown
    End Function

    ' Start
    <Fact> Public Sub StartOpensTheMainWindow()
        Dim title As String = "", net As String = "", mask As String = "", bits As Decimal
        Using t As New Timer With {.Interval = 100}
            ' Main runs its own message loop and blocks, so the check runs from a tick. Stopping
            ' first keeps it from firing twice, and closing the form lets Main return.
            AddHandler t.Tick, Sub()
                                   t.Stop()
                                   Dim f As Form1 = Application.OpenForms.OfType(Of Form1)().Single()
                                   title = f.Text
                                   net = String.Join(".", f.TextBox1.Text, f.TextBox2.Text, f.TextBox3.Text, f.TextBox4.Text)
                                   mask = f.TextBox5.Text
                                   bits = f.NumericUpDown1.Value
                                   f.Close()
                               End Sub
            t.Start()
            Form1.Main()
        End Using
        Assert.Equal("子网计算器 V1.0", title)
        Assert.Equal("10.0.0.0", net)
        Assert.Equal(8D, bits)
        Assert.Equal("255.0.0.0", mask)
    End Sub

    ' Mask, with the partial octet second, third and fourth
    <Theory>
    <InlineData(12, "255.240.0.0")>
    <InlineData(20, "255.255.240.0")>
    <InlineData(30, "255.255.255.252")>
    Public Sub MaskBitsShowTheDottedMask(ByVal bits As Integer, ByVal mask As String)
        Using f = Open()
            ' Setting Value raises the change handler, which rewrites TextBox5 at once. For
            ' example, 20 bits leave 4 host bits in the third octet, giving 256 - 2^4 = 240.
            f.NumericUpDown1.Value = bits
            Assert.Equal(mask, f.TextBox5.Text)
        End Using
    End Sub

    ' Subnets
    <Fact> Public Sub TypedAddressListsItsSubnets()
        Using f = Open()
            Type(f, "192.168.")
            Assert.Same(f.TextBox3, f.ActiveControl)
            ' The zero third and fourth octets set the shortest mask to /16: one subnet of 2^16 =
            ' 65536 addresses.
            Assert.Equal(16D, f.NumericUpDown1.Value)
            Assert.Contains("网络：192.168.0.0" & vbCrLf & "掩码：255.255.0.0/16" & vbCrLf & "划分：1个子网,每个子网65536个地址", f.TextBox6.Text)
            Assert.EndsWith("(1)  192.168.0.0 - 192.168.255.255", f.TextBox6.Text)
        End Using
    End Sub

    ''' <summary>
    ''' Counts run from the shortest mask the zero octets allow. For 172.0.0 /20 the floor is 8,
    ''' giving 2^12 = 4096 subnets of 2^12 addresses each. Only the octet the mask cuts is listed,
    ''' 16 ranges here, and the hint names each zero octet above it as X or Y.
    ''' </summary>
    <Theory>
    <InlineData("10", "0", "0", 10, "划分：4个子网,每个子网4194304个地址", "(4)  10.192.0.0 - 10.255.255.255", "")>
    <InlineData("172", "0", "0", 20, "划分：4096个子网,每个子网4096个地址", "(16)  172.0.240.0 - 172.0.255.255", "172.X")>
    <InlineData("10", "0", "0", 26, "划分：262144个子网,每个子网64个地址", "(4)  10.0.0.192 - 10.0.0.255", "10.X.Y")>
    <InlineData("172", "16", "0", 28, "划分：4096个子网,每个子网16个地址", "(16)  172.16.0.240 - 172.16.0.255", "172.16.Y")>
    <InlineData("192", "168", "1", 30, "划分：64个子网,每个子网4个地址", "(64)  192.168.1.252 - 192.168.1.255", "")>
    Public Sub SubnetsFollowTheMaskAndTheZeroOctets(ByVal a As String, ByVal b As String, ByVal c As String, ByVal bits As Integer, ByVal count As String, ByVal last As String, ByVal hint As String)
        Using f = Open()
            f.TextBox1.Text = a
            f.TextBox2.Text = b
            f.TextBox3.Text = c
            f.NumericUpDown1.Value = bits
            Dim text As String = f.TextBox6.Text
            Assert.Contains(count, text)
            ' Appending a line break to both sides makes last match a whole line, not the prefix
            ' of a longer one.
            Assert.Contains(last & vbCrLf, text & vbCrLf)
            If hint = "" Then
                Assert.DoesNotContain("想获得更多的地址", text)
            Else
                Assert.Contains("请将以上各地址范围 " & hint & vbCrLf, text)
            End If
        End Using
    End Sub

    ' Octet entry
    <Fact> Public Sub DotMovesToTheNextBoxAndUnlocksIt()
        Using f = Open()
            Assert.True(f.TextBox2.ReadOnly)
            ' '.' is swallowed rather than typed; it moves the focus on and unlocks the next box.
            Assert.True(Key(f.TextBox1, "."c))
            Assert.Same(f.TextBox2, f.ActiveControl)
            Assert.False(f.TextBox2.ReadOnly)
        End Using
    End Sub

    <Fact> Public Sub OnlyDigitsAndBackspaceGoIn()
        Using f = Open()
            f.TextBox2.Focus()
            f.TextBox2.Text = ""
            ' In an empty box '.' is dropped and the focus stays. Letters are dropped; digits and
            ' Backspace pass.
            Assert.True(Key(f.TextBox2, "."c))
            Assert.True(Key(f.TextBox2, "a"c))
            Assert.False(Key(f.TextBox2, "5"c))
            f.TextBox2.Text = "5"
            Assert.False(Key(f.TextBox2, ChrW(Keys.Back)))
            Assert.Same(f.TextBox2, f.ActiveControl)
        End Using
    End Sub

    <Fact> Public Sub BackspaceInAnEmptyBoxRestoresZeroAndGoesBack()
        Using f = Open()
            f.TextBox3.Focus()
            f.TextBox3.Text = ""
            ' Backspace in an empty box refills it with "0" and steps back to the previous box.
            Key(f.TextBox3, ChrW(Keys.Back))
            Assert.Equal("0", f.TextBox3.Text)
            Assert.Same(f.TextBox2, f.ActiveControl)
        End Using
    End Sub

    <Fact> Public Sub ClickSelectsTheBoxText()
        Using f = Open()
            f.TextBox2.Text = "168"
            ' The caret sits at the end with nothing selected; the mouse-up handler selects all
            ' three characters.
            f.TextBox2.Select(3, 0)
            Raise(f.TextBox2, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0))
            Assert.Equal(3, f.TextBox2.SelectionLength)
        End Using
    End Sub

    <Fact> Public Sub ZeroOctetsLockAndSetTheShortestMask()
        Using f = Open()
            f.TextBox3.Focus()
            ' A nonzero third octet raises the mask floor to 24 and drags Value up with it.
            ' Zeroing it again locks the boxes and lowers both back to 8, and a nonzero second
            ' octet then gives 16.
            Type(f, "5")
            Assert.False(f.TextBox2.ReadOnly)
            Assert.Equal(24D, f.NumericUpDown1.Minimum)
            Assert.Equal(24D, f.NumericUpDown1.Value)
            f.TextBox3.Text = "0"
            Assert.True(f.TextBox2.ReadOnly)
            Assert.True(f.TextBox3.ReadOnly)
            Assert.Equal(8D, f.NumericUpDown1.Minimum)
            Assert.Equal(8D, f.NumericUpDown1.Value)
            f.TextBox2.Text = "1"
            Assert.False(f.TextBox2.ReadOnly)
            Assert.Equal(16D, f.NumericUpDown1.Minimum)
            Assert.Equal(16D, f.NumericUpDown1.Value)
        End Using
    End Sub

    ' Checks of the octets
    <Fact> Public Sub OutOfRangeOctetIsRefusedWhenLeft()
        Using f = Open()
            f.TextBox3.Focus()
            ' 300 is past 255; leaving the box shows a single warning and empties it.
            Type(f, "300")
            Assert.Single(Boxes(Sub() f.TextBox1.Focus()))
            Assert.Equal("", f.TextBox3.Text)
        End Using
    End Sub

    <Fact> Public Sub EmptyOctetIsRefusedAndValidOneKept()
        Using f = Open()
            f.TextBox2.Focus()
            f.TextBox2.Text = ""
            ' An empty octet draws one warning. 255 passes with none, so the upper bound is
            ' inclusive.
            Assert.Single(Boxes(Sub() f.TextBox3.Focus()))
            f.TextBox2.Focus()
            f.TextBox2.Text = "255"
            Assert.Empty(Boxes(Sub() f.TextBox3.Focus()))
            Assert.Equal("255", f.TextBox2.Text)
        End Using
    End Sub

    <Theory>
    <InlineData("127", 1, "")>
    <InlineData("224", 1, "")>
    <InlineData("223", 0, "223")>
    Public Sub ReservedFirstOctetsAreCleared(ByVal typed As String, ByVal warnings As Integer, ByVal kept As String)
        Using f = Open()
            ' Setting Text alone triggers the check: 127 and 224 are warned about and cleared,
            ' while 223 stays.
            Assert.Equal(warnings, Boxes(Sub() f.TextBox1.Text = typed).Count)
            Assert.Equal(kept, f.TextBox1.Text)
        End Using
    End Sub

    ' About
    <Fact> Public Sub AboutShowsForm2UntilOk()
        Using f = Open()
            ' A single title means one click of OK closed the dialog; afterwards no Form2 is left
            ' open.
            Assert.Equal({"关于 子网计算器"}, Boxes(Sub() f.MenuItem1.PerformClick()))
            Assert.Empty(Application.OpenForms.OfType(Of Form2)())
        End Using
    End Sub

End Class
