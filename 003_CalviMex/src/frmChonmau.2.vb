Partial Public Class frmChonmau
    Inherits Form

    ''' <summary>
    ''' Every swatch handler in this class follows the same two steps: it records a fixed palette
    ''' index in txtmauchon, then copies that swatch's BackColor into the lbmauchon preview. Each
    ''' handler overwrites both values without reading them first, so only the most recent click
    ''' counts.
    ''' </summary>
    Private Sub M33_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M33.Click
        ' An Integer literal is assigned to a String property here, which relies on Visual Basic's
        ' implicit conversion. 33 ends up as the text "33", so anything that later reads
        ' txtmauchon gets decimal digits, not a colour value.
        txtmauchon.Text = 33
        ' The preview colour is read from the swatch when it is clicked, but the index on the line
        ' above is hard-coded. The two stay matched only while the literal in each handler agrees
        ' with the swatch it handles, so renaming, reordering or repainting a swatch means
        ' checking both lines.
        lbmauchon.BackColor = M33.BackColor
    End Sub

    ''' <summary>
    ''' The Handles clause decides which control's click runs this method; the method's name plays
    ''' no part in the wiring. The clause compiles only if the named control is a WithEvents field
    ''' of this form.
    ''' </summary>
    Private Sub M34_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M34.Click
        ' For example, clicking M34 leaves txtmauchon reading "34" and lbmauchon painted in
        ' whatever colour M34 holds at that moment. The indices assigned in this file rise by one
        ' per handler, from 33 up to 156.
        txtmauchon.Text = 34
        ' System.Drawing.Color is a structure, so the label receives its own copy of the value.
        ' Changing the swatch's BackColor afterwards does not change the preview until the swatch
        ' is clicked again.
        lbmauchon.BackColor = M34.BackColor
    End Sub

    ''' <summary>
    ''' Clicking M35 and then M36 leaves txtmauchon reading "36" and lbmauchon in M36's colour.
    ''' Nothing from the M35 click survives, because neither handler records earlier choices
    ''' anywhere.
    ''' </summary>
    Private Sub M35_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M35.Click
        ' With Option Strict On, this implicit Integer-to-String assignment does not compile, so
        ' the file depends on Option Strict being Off. Writing the string literal "35", or calling
        ' ToString on the number, gives the same text without that dependency.
        txtmauchon.Text = 35
        ' BackColor is an ambient property in Windows Forms. If M35 has no colour of its own, its
        ' getter returns its parent's colour, and that resolved value is what the label receives
        ' and keeps as an explicit setting.
        lbmauchon.BackColor = M35.BackColor
    End Sub

    ''' <summary>
    ''' The sender and e parameters are never read. The body names M36 directly, so if another
    ''' control were added to this Handles clause, clicking that control would still write 36 and
    ''' M36's colour rather than its own.
    ''' </summary>
    Private Sub M36_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M36.Click
        ' Setting Text on a TextBox raises TextChanged when the text actually changes, and that
        ' event runs before the next line. Any TextChanged handler therefore sees "36" while
        ' lbmauchon still shows the previously chosen colour.
        txtmauchon.Text = 36
        ' Setting BackColor raises the label's BackColorChanged event when the colour differs. By
        ' then txtmauchon already holds 36, so a handler for that event sees both values in
        ' agreement.
        lbmauchon.BackColor = M36.BackColor
    End Sub

    Private Sub M37_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M37.Click
        txtmauchon.Text = 37
        lbmauchon.BackColor = M37.BackColor
    End Sub

    ''' <summary>
    ''' M38 is a WithEvents field, so assigning a different control to it at run time moves this
    ''' handler to the new control. Visual Basic unhooks the old instance and hooks the new one, so
    ''' the field's current value decides what triggers the method.
    ''' </summary>
    Private Sub M38_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M38.Click
        txtmauchon.Text = 38
        lbmauchon.BackColor = M38.BackColor
    End Sub

    Private Sub M39_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M39.Click
        ' ReadOnly on a TextBox blocks only typing by the user. This assignment therefore succeeds
        ' whether or not txtmauchon is read-only.
        txtmauchon.Text = 39
        lbmauchon.BackColor = M39.BackColor
    End Sub

    Private Sub M40_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M40.Click
        txtmauchon.Text = 40
        ' Two swatches painted the same colour would give identical previews, but each writes its
        ' own index. Only txtmauchon then tells which swatch was clicked, here 40 for M40.
        lbmauchon.BackColor = M40.BackColor
    End Sub

    Private Sub M41_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M41.Click
        txtmauchon.Text = 41
        lbmauchon.BackColor = M41.BackColor
    End Sub

    Private Sub M42_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M42.Click
        ' Converting a positive Integer yields plain decimal digits with no sign, spaces or group
        ' separators. So 42 becomes exactly the two characters "42" and reads back as 42 through
        ' CInt or Integer.Parse.
        txtmauchon.Text = 42
        lbmauchon.BackColor = M42.BackColor
    End Sub

    Private Sub M43_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M43.Click
        txtmauchon.Text = 43
        lbmauchon.BackColor = M43.BackColor
    End Sub

    Private Sub M44_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M44.Click
        txtmauchon.Text = 44
        lbmauchon.BackColor = M44.BackColor
    End Sub

    ''' <summary>
    ''' Here the Handles target, the written index and the colour source all carry the number 45.
    ''' Keeping all three aligned when copying a handler is what keeps index and preview describing
    ''' the same swatch.
    ''' </summary>
    Private Sub M45_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M45.Click
        txtmauchon.Text = 45
        lbmauchon.BackColor = M45.BackColor
    End Sub

    Private Sub M46_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M46.Click
        txtmauchon.Text = 46
        lbmauchon.BackColor = M46.BackColor
    End Sub

    Private Sub M47_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M47.Click
        txtmauchon.Text = 47
        lbmauchon.BackColor = M47.BackColor
    End Sub

    Private Sub M48_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M48.Click
        txtmauchon.Text = 48
        lbmauchon.BackColor = M48.BackColor
    End Sub

    Private Sub M49_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M49.Click
        txtmauchon.Text = 49
        lbmauchon.BackColor = M49.BackColor
    End Sub

    Private Sub M50_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M50.Click
        txtmauchon.Text = 50
        lbmauchon.BackColor = M50.BackColor
    End Sub

    Private Sub M51_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M51.Click
        ' Each index up to 99 has two digits, so a reader that slices or pads the text to a fixed
        ' width of two works for a click on M51. It stops working once a handler from M100 onward
        ' runs.
        txtmauchon.Text = 51
        lbmauchon.BackColor = M51.BackColor
    End Sub

    Private Sub M52_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M52.Click
        txtmauchon.Text = 52
        lbmauchon.BackColor = M52.BackColor
    End Sub

    Private Sub M53_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M53.Click
        txtmauchon.Text = 53
        lbmauchon.BackColor = M53.BackColor
    End Sub

    Private Sub M54_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M54.Click
        txtmauchon.Text = 54
        lbmauchon.BackColor = M54.BackColor
    End Sub

    Private Sub M55_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M55.Click
        txtmauchon.Text = 55
        lbmauchon.BackColor = M55.BackColor
    End Sub

    Private Sub M56_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M56.Click
        txtmauchon.Text = 56
        lbmauchon.BackColor = M56.BackColor
    End Sub

    Private Sub M57_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M57.Click
        ' Clicking M57 twice in a row writes "57" both times. If M57's BackColor was changed
        ' between the clicks, the second click refreshes the preview with the new colour while the
        ' index text stays the same.
        txtmauchon.Text = 57
        lbmauchon.BackColor = M57.BackColor
    End Sub

    Private Sub M58_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M58.Click
        txtmauchon.Text = 58
        lbmauchon.BackColor = M58.BackColor
    End Sub

    Private Sub M59_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M59.Click
        txtmauchon.Text = 59
        lbmauchon.BackColor = M59.BackColor
    End Sub

    Private Sub M60_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M60.Click
        txtmauchon.Text = 60
        lbmauchon.BackColor = M60.BackColor
    End Sub

    Private Sub M61_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M61.Click
        txtmauchon.Text = 61
        lbmauchon.BackColor = M61.BackColor
    End Sub

    Private Sub M62_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M62.Click
        ' The subscription named in the Handles clause exists only while M62 holds a control. This
        ' handler therefore cannot run before that field has been assigned.
        txtmauchon.Text = 62
        lbmauchon.BackColor = M62.BackColor
    End Sub

    Private Sub M63_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M63.Click
        txtmauchon.Text = 63
        lbmauchon.BackColor = M63.BackColor
    End Sub

    Private Sub M64_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M64.Click
        txtmauchon.Text = 64
        lbmauchon.BackColor = M64.BackColor
    End Sub

    Private Sub M65_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M65.Click
        txtmauchon.Text = 65
        lbmauchon.BackColor = M65.BackColor
    End Sub

    Private Sub M66_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M66.Click
        txtmauchon.Text = 66
        lbmauchon.BackColor = M66.BackColor
    End Sub

    Private Sub M67_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M67.Click
        ' The user cannot click a disabled control. Disabling M67 is therefore enough to stop
        ' mouse input on it from changing either txtmauchon or lbmauchon, without any check inside
        ' this handler.
        txtmauchon.Text = 67
        lbmauchon.BackColor = M67.BackColor
    End Sub

    Private Sub M68_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M68.Click
        txtmauchon.Text = 68
        lbmauchon.BackColor = M68.BackColor
    End Sub

    Private Sub M69_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M69.Click
        txtmauchon.Text = 69
        lbmauchon.BackColor = M69.BackColor
    End Sub

    Private Sub M70_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M70.Click
        txtmauchon.Text = 70
        lbmauchon.BackColor = M70.BackColor
    End Sub

    Private Sub M71_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M71.Click
        txtmauchon.Text = 71
        lbmauchon.BackColor = M71.BackColor
    End Sub

    Private Sub M72_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M72.Click
        txtmauchon.Text = 72
        lbmauchon.BackColor = M72.BackColor
    End Sub

    Private Sub M73_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M73.Click
        ' The assignment replaces the whole text rather than appending to it. Any characters typed
        ' into txtmauchon before M73 was clicked are discarded and only "73" remains.
        txtmauchon.Text = 73
        lbmauchon.BackColor = M73.BackColor
    End Sub

    Private Sub M74_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M74.Click
        txtmauchon.Text = 74
        lbmauchon.BackColor = M74.BackColor
    End Sub

    Private Sub M75_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M75.Click
        txtmauchon.Text = 75
        lbmauchon.BackColor = M75.BackColor
    End Sub

    Private Sub M76_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M76.Click
        txtmauchon.Text = 76
        lbmauchon.BackColor = M76.BackColor
    End Sub

    Private Sub M77_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M77.Click
        txtmauchon.Text = 77
        lbmauchon.BackColor = M77.BackColor
    End Sub

    Private Sub M78_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M78.Click
        txtmauchon.Text = 78
        lbmauchon.BackColor = M78.BackColor
    End Sub

    Private Sub M79_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M79.Click
        ' Windows Forms raises Click on the UI thread through the message loop, so swatch clicks
        ' are normally handled one after another. A second click does not start until this handler
        ' has written both 79 and M79's colour.
        txtmauchon.Text = 79
        lbmauchon.BackColor = M79.BackColor
    End Sub

    Private Sub M80_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M80.Click
        txtmauchon.Text = 80
        lbmauchon.BackColor = M80.BackColor
    End Sub

    Private Sub M81_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M81.Click
        txtmauchon.Text = 81
        lbmauchon.BackColor = M81.BackColor
    End Sub

    Private Sub M82_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M82.Click
        txtmauchon.Text = 82
        lbmauchon.BackColor = M82.BackColor
    End Sub

    Private Sub M83_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M83.Click
        txtmauchon.Text = 83
        lbmauchon.BackColor = M83.BackColor
    End Sub

    Private Sub M84_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M84.Click
        txtmauchon.Text = 84
        lbmauchon.BackColor = M84.BackColor
    End Sub

    Private Sub M85_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M85.Click
        txtmauchon.Text = 85
        lbmauchon.BackColor = M85.BackColor
    End Sub

    Private Sub M86_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M86.Click
        txtmauchon.Text = 86
        lbmauchon.BackColor = M86.BackColor
    End Sub

    Private Sub M87_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M87.Click
        ' Reading the result back is symmetrical: after a click on M87, CInt(txtmauchon.Text)
        ' returns 87, the same literal written here. That holds as long as nothing else has
        ' rewritten the text in between.
        txtmauchon.Text = 87
        lbmauchon.BackColor = M87.BackColor
    End Sub

    Private Sub M88_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M88.Click
        txtmauchon.Text = 88
        lbmauchon.BackColor = M88.BackColor
    End Sub

    Private Sub M89_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M89.Click
        txtmauchon.Text = 89
        lbmauchon.BackColor = M89.BackColor
    End Sub

    Private Sub M90_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M90.Click
        txtmauchon.Text = 90
        lbmauchon.BackColor = M90.BackColor
    End Sub

    Private Sub M91_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M91.Click
        txtmauchon.Text = 91
        lbmauchon.BackColor = M91.BackColor
    End Sub

    Private Sub M92_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M92.Click
        txtmauchon.Text = 92
        lbmauchon.BackColor = M92.BackColor
    End Sub

    Private Sub M93_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M93.Click
        ' Removing M93.Click from this clause, or deleting the method, leaves M93 on the form but
        ' makes clicking it change nothing. The other swatches keep working, because each handler
        ' is independent.
        txtmauchon.Text = 93
        lbmauchon.BackColor = M93.BackColor
    End Sub

    Private Sub M94_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M94.Click
        txtmauchon.Text = 94
        lbmauchon.BackColor = M94.BackColor
    End Sub

    Private Sub M95_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M95.Click
        txtmauchon.Text = 95
        lbmauchon.BackColor = M95.BackColor
    End Sub

    Private Sub M96_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M96.Click
        txtmauchon.Text = 96
        lbmauchon.BackColor = M96.BackColor
    End Sub

    Private Sub M97_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M97.Click
        txtmauchon.Text = 97
        lbmauchon.BackColor = M97.BackColor
    End Sub

    Private Sub M98_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M98.Click
        txtmauchon.Text = 98
        lbmauchon.BackColor = M98.BackColor
    End Sub

    Private Sub M99_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M99.Click
        txtmauchon.Text = 99
        ' This is the last handler in the file whose index has two characters. The next handler,
        ' M100, begins the three-character range.
        lbmauchon.BackColor = M99.BackColor
    End Sub

    ''' <summary>
    ''' This is the first three-digit index. The text becomes "100", so code that reads txtmauchon
    ''' has to accept more than two characters.
    ''' </summary>
    Private Sub M100_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M100.Click
        ' Up to this point the stored text is at most two characters; from here on it is three.
        txtmauchon.Text = 100
        lbmauchon.BackColor = M100.BackColor
    End Sub

    Private Sub M101_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M101.Click
        ' Compared as strings, "101" sorts before "33" because the first character "1" precedes
        ' "3". Numeric order between indices written by these handlers holds only after the text
        ' is converted back to an integer.
        txtmauchon.Text = 101
        lbmauchon.BackColor = M101.BackColor
    End Sub

    Private Sub M102_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M102.Click
        txtmauchon.Text = 102
        lbmauchon.BackColor = M102.BackColor
    End Sub

    Private Sub M103_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M103.Click
        txtmauchon.Text = 103
        lbmauchon.BackColor = M103.BackColor
    End Sub

    Private Sub M104_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M104.Click
        ' TextBox.MaxLength limits only what the user types. A programmatic assignment such as
        ' this three-character "104" is stored in full even if MaxLength is smaller.
        txtmauchon.Text = 104
        lbmauchon.BackColor = M104.BackColor
    End Sub

    Private Sub M105_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M105.Click
        txtmauchon.Text = 105
        lbmauchon.BackColor = M105.BackColor
    End Sub

    Private Sub M106_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M106.Click
        txtmauchon.Text = 106
        lbmauchon.BackColor = M106.BackColor
    End Sub

    Private Sub M107_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M107.Click
        txtmauchon.Text = 107
        lbmauchon.BackColor = M107.BackColor
    End Sub

    Private Sub M108_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M108.Click
        txtmauchon.Text = 108
        lbmauchon.BackColor = M108.BackColor
    End Sub

    Private Sub M109_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M109.Click
        txtmauchon.Text = 109
        lbmauchon.BackColor = M109.BackColor
    End Sub

    Private Sub M110_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M110.Click
        ' Every index written in this file, from 33 to 156, lies within the Byte range of 0 to
        ' 255. CByte(txtmauchon.Text) therefore succeeds for any value these handlers leave
        ' behind.
        txtmauchon.Text = 110
        lbmauchon.BackColor = M110.BackColor
    End Sub

    Private Sub M111_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M111.Click
        txtmauchon.Text = 111
        lbmauchon.BackColor = M111.BackColor
    End Sub

    Private Sub M112_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M112.Click
        txtmauchon.Text = 112
        lbmauchon.BackColor = M112.BackColor
    End Sub

    Private Sub M113_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M113.Click
        txtmauchon.Text = 113
        lbmauchon.BackColor = M113.BackColor
    End Sub

    Private Sub M114_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M114.Click
        txtmauchon.Text = 114
        lbmauchon.BackColor = M114.BackColor
    End Sub

    Private Sub M115_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M115.Click
        txtmauchon.Text = 115
        lbmauchon.BackColor = M115.BackColor
    End Sub

    Private Sub M116_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M116.Click
        txtmauchon.Text = 116
        lbmauchon.BackColor = M116.BackColor
    End Sub

    Private Sub M117_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M117.Click
        ' Eighty-five handlers separate M33 from M117, each a copy of the same two lines. A change
        ' to how a click is recorded has to be repeated in every one of them, because they share
        ' no helper method.
        txtmauchon.Text = 117
        lbmauchon.BackColor = M117.BackColor
    End Sub

    Private Sub M118_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M118.Click
        txtmauchon.Text = 118
        lbmauchon.BackColor = M118.BackColor
    End Sub

    Private Sub M119_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M119.Click
        txtmauchon.Text = 119
        lbmauchon.BackColor = M119.BackColor
    End Sub

    Private Sub M120_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M120.Click
        ' If M120's BackColor was set to Color.Empty, the ambient lookup still returns a concrete
        ' colour through the parent chain. The preview therefore never receives Empty from this
        ' line unless the whole chain resolves to it.
        txtmauchon.Text = 120
        lbmauchon.BackColor = M120.BackColor
    End Sub

    Private Sub M121_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M121.Click
        txtmauchon.Text = 121
        lbmauchon.BackColor = M121.BackColor
    End Sub

    Private Sub M122_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M122.Click
        txtmauchon.Text = 122
        lbmauchon.BackColor = M122.BackColor
    End Sub

    Private Sub M123_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M123.Click
        txtmauchon.Text = 123
        lbmauchon.BackColor = M123.BackColor
    End Sub

    Private Sub M124_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M124.Click
        txtmauchon.Text = 124
        lbmauchon.BackColor = M124.BackColor
    End Sub


    Private Sub M125_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M125.Click
        txtmauchon.Text = 125
        lbmauchon.BackColor = M125.BackColor
    End Sub

    Private Sub M126_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M126.Click
        txtmauchon.Text = 126
        lbmauchon.BackColor = M126.BackColor
    End Sub

    Private Sub M127_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M127.Click
        txtmauchon.Text = 127
        lbmauchon.BackColor = M127.BackColor
    End Sub

    ''' <summary>
    ''' As with the lower indices, clicking M128 after M127 overwrites both values. The order in
    ''' which swatches were visited cannot be reconstructed from txtmauchon or lbmauchon afterwards.
    ''' </summary>
    Private Sub M128_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M128.Click
        txtmauchon.Text = 128
        lbmauchon.BackColor = M128.BackColor
    End Sub

    Private Sub M129_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M129.Click
        txtmauchon.Text = 129
        lbmauchon.BackColor = M129.BackColor
    End Sub

    Private Sub M130_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M130.Click
        txtmauchon.Text = 130
        lbmauchon.BackColor = M130.BackColor
    End Sub

    Private Sub M131_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M131.Click
        txtmauchon.Text = 131
        lbmauchon.BackColor = M131.BackColor
    End Sub

    Private Sub M132_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M132.Click
        txtmauchon.Text = 132
        lbmauchon.BackColor = M132.BackColor
    End Sub

    Private Sub M133_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M133.Click
        txtmauchon.Text = 133
        lbmauchon.BackColor = M133.BackColor
    End Sub

    Private Sub M134_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M134.Click
        txtmauchon.Text = 134
        lbmauchon.BackColor = M134.BackColor
    End Sub

    Private Sub M135_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M135.Click
        txtmauchon.Text = 135
        lbmauchon.BackColor = M135.BackColor
    End Sub

    ''' <summary>
    ''' An exception raised inside a TextChanged handler on txtmauchon would propagate out of this
    ''' line. In that case lbmauchon would not be updated to M136's colour, and the preview would
    ''' lag behind the index.
    ''' </summary>
    Private Sub M136_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M136.Click
        txtmauchon.Text = 136
        lbmauchon.BackColor = M136.BackColor
    End Sub

    Private Sub M137_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M137.Click
        txtmauchon.Text = 137
        lbmauchon.BackColor = M137.BackColor
    End Sub

    Private Sub M138_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M138.Click
        txtmauchon.Text = 138
        lbmauchon.BackColor = M138.BackColor
    End Sub

    Private Sub M139_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M139.Click
        txtmauchon.Text = 139
        lbmauchon.BackColor = M139.BackColor
    End Sub

    Private Sub M140_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M140.Click
        txtmauchon.Text = 140
        lbmauchon.BackColor = M140.BackColor
    End Sub

    Private Sub M141_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M141.Click
        txtmauchon.Text = 141
        lbmauchon.BackColor = M141.BackColor
    End Sub

    ''' <summary>
    ''' The literal 142 is a compile-time constant. Changing which index M142 reports means editing
    ''' this line, since nothing reads the index from the control at run time.
    ''' </summary>
    Private Sub M142_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M142.Click
        txtmauchon.Text = 142
        lbmauchon.BackColor = M142.BackColor
    End Sub

    Private Sub M143_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M143.Click
        txtmauchon.Text = 143
        lbmauchon.BackColor = M143.BackColor
    End Sub

    Private Sub M144_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M144.Click
        txtmauchon.Text = 144
        lbmauchon.BackColor = M144.BackColor
    End Sub

    Private Sub M145_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M145.Click
        txtmauchon.Text = 145
        lbmauchon.BackColor = M145.BackColor
    End Sub

    Private Sub M146_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M146.Click
        txtmauchon.Text = 146
        lbmauchon.BackColor = M146.BackColor
    End Sub

    Private Sub M147_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M147.Click
        txtmauchon.Text = 147
        lbmauchon.BackColor = M147.BackColor
    End Sub

    Private Sub M148_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M148.Click
        txtmauchon.Text = 148
        lbmauchon.BackColor = M148.BackColor
    End Sub

    Private Sub M149_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M149.Click
        txtmauchon.Text = 149
        lbmauchon.BackColor = M149.BackColor
    End Sub

    ''' <summary>
    ''' Clicking M150 after typing into txtmauchon discards the typed text. Afterwards the box holds
    ''' exactly "150" and the preview holds M150's current colour.
    ''' </summary>
    Private Sub M150_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M150.Click
        txtmauchon.Text = 150
        lbmauchon.BackColor = M150.BackColor
    End Sub

    Private Sub M151_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M151.Click
        txtmauchon.Text = 151
        lbmauchon.BackColor = M151.BackColor
    End Sub

    Private Sub M152_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M152.Click
        txtmauchon.Text = 152
        lbmauchon.BackColor = M152.BackColor
    End Sub

    Private Sub M153_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M153.Click
        txtmauchon.Text = 153
        lbmauchon.BackColor = M153.BackColor
    End Sub

    Private Sub M154_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M154.Click
        ' The copied Color keeps its alpha channel along with red, green and blue. A Label accepts
        ' a transparent BackColor, so a partly transparent swatch lets whatever lies behind
        ' lbmauchon show through the preview.
        txtmauchon.Text = 154
        lbmauchon.BackColor = M154.BackColor
    End Sub

    Private Sub M155_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M155.Click
        ' Clicking M155 and then M156 ends with "156" in txtmauchon. No handler here can write a
        ' higher value, so 156 is the upper bound anything reading the box will meet from these
        ' swatches.
        txtmauchon.Text = 155
        lbmauchon.BackColor = M155.BackColor
    End Sub

    ''' <summary>
    ''' This handler assigns the highest index in this file. Across these handlers txtmauchon
    ''' receives only values from 33 to 156.
    ''' </summary>
    Private Sub M156_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M156.Click
        ' Like the others, this value is written before the preview changes, so txtmauchon and
        ' lbmauchon describe the same swatch once the handler returns.
        txtmauchon.Text = 156
        ' Color equality compares more than the ARGB components: a named colour and an unnamed
        ' colour with identical components are not equal. Checking whether lbmauchon.BackColor
        ' matches a swatch with = can therefore fail even when both look the same on screen.
        lbmauchon.BackColor = M156.BackColor
    End Sub

End Class
