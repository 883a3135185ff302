Partial Public Class frmChonmau
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Every swatch handler takes the same two steps: write the index, then copy the color. The two
    ''' assignments are independent, so their order does not matter. Clicking the same swatch again
    ''' leaves the same state. The Handles clause, not the method name, decides which label's Click
    ''' runs the handler.
    ''' </summary>
    Private Sub M157_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M157.Click
        ' Text is a String, so the Integer literal is converted implicitly to "157". This compiles
        ' only while Option Strict is Off. The literal must match the digits in the swatch name,
        ' because the caller trusts the number while the user chose by the color.
        txtmauchon.Text = 157
        ' Color is a structure, so the preview gets a copy. Changing M157.BackColor later does not
        ' repaint lbmauchon until the swatch is clicked again.
        lbmauchon.BackColor = M157.BackColor
    End Sub

    ''' <summary>
    ''' Runs when M158 is clicked. Sender and e go unused, so the handler reaches the swatch through
    ''' the field named in its body, not through the event arguments.
    ''' </summary>
    Private Sub M158_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M158.Click
        ' TextBox raises TextChanged during this assignment if the new text differs from the
        ' current text. Any listener on txtmauchon therefore runs before the preview color on the
        ' next line changes.
        txtmauchon.Text = 158
        ' BackColor is an ambient property. A swatch with no color of its own reports its parent's
        ' BackColor, and the preview copies that inherited value.
        lbmauchon.BackColor = M158.BackColor
    End Sub

    ''' <summary>
    ''' A Handles clause requires M159 to be a WithEvents field of the class. Assigning a different
    ''' label to that field moves the subscription to the new label.
    ''' </summary>
    Private Sub M159_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M159.Click
        ' Worked case: the text becomes "159", three digits with no group separator or padding.
        ' Integer-to-String conversion writes plain decimal digits.
        txtmauchon.Text = 159
        ' The BackColor setter raises BackColorChanged, and so repaints, only when the value
        ' actually differs. A second click on M159 therefore redraws nothing.
        lbmauchon.BackColor = M159.BackColor
    End Sub

    ''' <summary>
    ''' The Handles target and the field read for the color both name M160, and the literal is 160.
    ''' A copied handler changed in only one of these places lets the text and the preview disagree.
    ''' </summary>
    Private Sub M160_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M160.Click
        txtmauchon.Text = 160
        ' The preview takes the full Color value, alpha included, so a semi-transparent swatch
        ' gives a semi-transparent preview.
        lbmauchon.BackColor = M160.BackColor
    End Sub

    ''' <summary>
    ''' Labels do not take keyboard focus, so a mouse click on M161 reaches this handler rather than
    ''' Tab and Enter.
    ''' </summary>
    Private Sub M161_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M161.Click
        ' "161" replaces the whole earlier text; nothing is appended, so the box holds one index
        ' at a time.
        txtmauchon.Text = 161
        lbmauchon.BackColor = M161.BackColor
    End Sub

    ''' <summary>
    ''' The arguments are unused, so code in this class can select M162 by calling
    ''' M162_Click(Nothing, Nothing) and get the same two effects as a click.
    ''' </summary>
    Private Sub M162_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M162.Click
        txtmauchon.Text = 162
        ' lbmauchon's own BackColor is replaced, not blended, so the preview ends equal to
        ' M162.BackColor whatever it showed before.
        lbmauchon.BackColor = M162.BackColor
    End Sub

    ''' <summary>
    ''' The literals step by one per handler. M163 is the seventh, since 163 − 157 + 1 = 7.
    ''' </summary>
    Private Sub M163_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M163.Click
        txtmauchon.Text = 163
        ' A disabled or hidden M163 raises no Click, so while it is in that state neither the text
        ' nor the preview can be set to this swatch.
        lbmauchon.BackColor = M163.BackColor
    End Sub

    ''' <summary>
    ''' Each handler writes a distinct literal, so the text alone tells which swatch was clicked
    ''' last. Here it is "164".
    ''' </summary>
    Private Sub M164_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M164.Click
        txtmauchon.Text = 164
        ' The color is read at click time, so a swatch recolored after the form loads passes its
        ' current color, not the one it had at startup.
        lbmauchon.BackColor = M164.BackColor
    End Sub

    ''' <summary>
    ''' Worked case: clicking M165 and then M158 leaves "158" and M158's color. The last click wins
    ''' for both controls.
    ''' </summary>
    Private Sub M165_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M165.Click
        txtmauchon.Text = 165
        lbmauchon.BackColor = M165.BackColor
    End Sub

    ''' <summary>
    ''' 166 is a fixed literal inside the 157 to 255 span, so no range check stands between the
    ''' click and the text.
    ''' </summary>
    Private Sub M166_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M166.Click
        txtmauchon.Text = 166
        lbmauchon.BackColor = M166.BackColor
    End Sub

    ''' <summary>
    ''' Clicking M167 when the text already reads "167" leaves the text unchanged, and so raises no
    ''' TextChanged.
    ''' </summary>
    Private Sub M167_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M167.Click
        txtmauchon.Text = 167
        lbmauchon.BackColor = M167.BackColor
    End Sub

    ''' <summary>
    ''' M168 is the twelfth handler: 168 − 157 + 1 = 12.
    ''' </summary>
    Private Sub M168_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M168.Click
        txtmauchon.Text = 168
        lbmauchon.BackColor = M168.BackColor
    End Sub

    ''' <summary>
    ''' These handlers never read txtmauchon. Text placed there by other means is not checked
    ''' against the preview color.
    ''' </summary>
    Private Sub M169_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M169.Click
        txtmauchon.Text = 169
        lbmauchon.BackColor = M169.BackColor
    End Sub

    ''' <summary>
    ''' Clicking M170 right after M169 moves the text from "169" to "170". The index changes by one
    ''' while the preview may change to any color.
    ''' </summary>
    Private Sub M170_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M170.Click
        txtmauchon.Text = 170
        lbmauchon.BackColor = M170.BackColor
    End Sub

    ''' <summary>
    ''' Worked case: a click on M171 leaves a text length of 3, because every literal from 157 to
    ''' 255 has three digits.
    ''' </summary>
    Private Sub M171_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M171.Click
        txtmauchon.Text = 171
        lbmauchon.BackColor = M171.BackColor
    End Sub

    ''' <summary>
    ''' If another label were also listed in this Handles clause, clicking it would write "172" and
    ''' show M172's color. The body never looks at sender.
    ''' </summary>
    Private Sub M172_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M172.Click
        txtmauchon.Text = 172
        lbmauchon.BackColor = M172.BackColor
    End Sub

    ''' <summary>
    ''' The preview receives the color and nothing else. lbmauchon's text, font and size are
    ''' untouched.
    ''' </summary>
    Private Sub M173_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M173.Click
        txtmauchon.Text = 173
        lbmauchon.BackColor = M173.BackColor
    End Sub

    ''' <summary>
    ''' M174 is the eighteenth handler: 174 − 157 + 1 = 18.
    ''' </summary>
    Private Sub M174_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M174.Click
        txtmauchon.Text = 174
        lbmauchon.BackColor = M174.BackColor
    End Sub

    ''' <summary>
    ''' Both statements touch controls, so the code must run on the form's UI thread, which is where
    ''' WinForms delivers Click.
    ''' </summary>
    Private Sub M175_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M175.Click
        txtmauchon.Text = 175
        lbmauchon.BackColor = M175.BackColor
    End Sub

    Private Sub M176_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M176.Click
        txtmauchon.Text = 176
        lbmauchon.BackColor = M176.BackColor
    End Sub

    ''' <summary>
    ''' Worked case: after M177 the text reads "177". Integer.Parse turns it back into 177, which is
    ''' 20 above the lowest index, 157.
    ''' </summary>
    Private Sub M177_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M177.Click
        txtmauchon.Text = 177
        lbmauchon.BackColor = M177.BackColor
    End Sub

    ''' <summary>
    ''' A handler runs to completion before the next Click is dispatched. Two fast clicks apply one
    ''' swatch after the other rather than interleaving.
    ''' </summary>
    Private Sub M178_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M178.Click
        txtmauchon.Text = 178
        lbmauchon.BackColor = M178.BackColor
    End Sub

    ''' <summary>
    ''' M179 is the twenty-third handler: 179 − 157 + 1 = 23.
    ''' </summary>
    Private Sub M179_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M179.Click
        txtmauchon.Text = 179
        lbmauchon.BackColor = M179.BackColor
    End Sub

    ''' <summary>
    ''' The literal is an Integer constant, so "180" carries no decimal point or sign.
    ''' </summary>
    Private Sub M180_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M180.Click
        txtmauchon.Text = 180
        lbmauchon.BackColor = M180.BackColor
    End Sub

    ''' <summary>
    ''' None of these handlers clears the choice. Once a swatch has been clicked, later clicks only
    ''' replace the index with another value from 157 to 255.
    ''' </summary>
    Private Sub M181_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M181.Click
        txtmauchon.Text = 181
        lbmauchon.BackColor = M181.BackColor
    End Sub

    Private Sub M182_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M182.Click
        txtmauchon.Text = 182
        lbmauchon.BackColor = M182.BackColor
    End Sub

    ''' <summary>
    ''' M183 is the twenty-seventh handler: 183 − 157 + 1 = 27.
    ''' </summary>
    Private Sub M183_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M183.Click
        txtmauchon.Text = 183
        lbmauchon.BackColor = M183.BackColor
    End Sub

    ''' <summary>
    ''' Worked case: clicking M184 writes "184". A following click on M255 writes "255", the largest
    ''' value any handler here sets.
    ''' </summary>
    Private Sub M184_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M184.Click
        txtmauchon.Text = 184
        lbmauchon.BackColor = M184.BackColor
    End Sub

    Private Sub M185_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M185.Click
        txtmauchon.Text = 185
        lbmauchon.BackColor = M185.BackColor
    End Sub

    ''' <summary>
    ''' The text holds a String form of the number, so arithmetic on the chosen index needs a parse
    ''' of txtmauchon.Text. The parse succeeds for every value these handlers write.
    ''' </summary>
    Private Sub M186_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M186.Click
        txtmauchon.Text = 186
        lbmauchon.BackColor = M186.BackColor
    End Sub

    ''' <summary>
    ''' M187 is the thirty-first handler: 187 − 157 + 1 = 31.
    ''' </summary>
    Private Sub M187_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M187.Click
        txtmauchon.Text = 187
        lbmauchon.BackColor = M187.BackColor
    End Sub

    Private Sub M188_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M188.Click
        txtmauchon.Text = 188
        lbmauchon.BackColor = M188.BackColor
    End Sub

    ''' <summary>
    ''' Nothing here closes the form or raises an event of its own. The choice stays in the two
    ''' controls until other code reads them.
    ''' </summary>
    Private Sub M189_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M189.Click
        txtmauchon.Text = 189
        lbmauchon.BackColor = M189.BackColor
    End Sub

    Private Sub M190_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M190.Click
        txtmauchon.Text = 190
        lbmauchon.BackColor = M190.BackColor
    End Sub

    ''' <summary>
    ''' Worked case: M191 sets "191", which is 64 below the top index 255 and 34 above the bottom
    ''' index 157.
    ''' </summary>
    Private Sub M191_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M191.Click
        txtmauchon.Text = 191
        lbmauchon.BackColor = M191.BackColor
    End Sub

    Private Sub M192_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M192.Click
        txtmauchon.Text = 192
        lbmauchon.BackColor = M192.BackColor
    End Sub

    ''' <summary>
    ''' M193 is the thirty-seventh handler: 193 − 157 + 1 = 37.
    ''' </summary>
    Private Sub M193_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M193.Click
        txtmauchon.Text = 193
        lbmauchon.BackColor = M193.BackColor
    End Sub

    Private Sub M194_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M194.Click
        txtmauchon.Text = 194
        lbmauchon.BackColor = M194.BackColor
    End Sub

    ''' <summary>
    ''' Clicking M195 after M255 lowers the index by 60. The text comparison in TextBox sees a
    ''' different string, so TextChanged is raised.
    ''' </summary>
    Private Sub M195_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M195.Click
        txtmauchon.Text = 195
        lbmauchon.BackColor = M195.BackColor
    End Sub

    Private Sub M196_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M196.Click
        txtmauchon.Text = 196
        lbmauchon.BackColor = M196.BackColor
    End Sub

    ''' <summary>
    ''' M197 is the forty-first handler: 197 − 157 + 1 = 41.
    ''' </summary>
    Private Sub M197_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M197.Click
        txtmauchon.Text = 197
        lbmauchon.BackColor = M197.BackColor
    End Sub

    Private Sub M198_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M198.Click
        txtmauchon.Text = 198
        lbmauchon.BackColor = M198.BackColor
    End Sub

    Private Sub M199_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M199.Click
        txtmauchon.Text = 199
        lbmauchon.BackColor = M199.BackColor
    End Sub

    ''' <summary>
    ''' Worked case: clicking M200 leaves txtmauchon.Text = "200" and lbmauchon showing M200's
    ''' color, and any earlier choice is overwritten.
    ''' </summary>
    Private Sub M200_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M200.Click
        txtmauchon.Text = 200
        lbmauchon.BackColor = M200.BackColor
    End Sub

    ''' <summary>
    ''' M201 is the forty-fifth handler: 201 − 157 + 1 = 45.
    ''' </summary>
    Private Sub M201_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M201.Click
        txtmauchon.Text = 201
        lbmauchon.BackColor = M201.BackColor
    End Sub

    Private Sub M202_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M202.Click
        txtmauchon.Text = 202
        lbmauchon.BackColor = M202.BackColor
    End Sub

    ''' <summary>
    ''' Worked case: clicking M203 writes "203". The preview then shows M203's own color, or its
    ''' parent's if M203 has none set.
    ''' </summary>
    Private Sub M203_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M203.Click
        txtmauchon.Text = 203
        lbmauchon.BackColor = M203.BackColor
    End Sub

    Private Sub M204_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M204.Click
        txtmauchon.Text = 204
        lbmauchon.BackColor = M204.BackColor
    End Sub

    Private Sub M205_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M205.Click
        txtmauchon.Text = 205
        lbmauchon.BackColor = M205.BackColor
    End Sub

    ''' <summary>
    ''' M206 is the fiftieth handler and the midpoint of the span: (157 + 255) / 2 = 206.
    ''' </summary>
    Private Sub M206_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M206.Click
        txtmauchon.Text = 206
        lbmauchon.BackColor = M206.BackColor
    End Sub

    Private Sub M207_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M207.Click
        txtmauchon.Text = 207
        lbmauchon.BackColor = M207.BackColor
    End Sub

    Private Sub M208_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M208.Click
        txtmauchon.Text = 208
        lbmauchon.BackColor = M208.BackColor
    End Sub

    ''' <summary>
    ''' The index and the preview are set by two separate statements. A listener that reads both
    ''' from within TextChanged here still sees M208's predecessor color.
    ''' </summary>
    Private Sub M209_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M209.Click
        txtmauchon.Text = 209
        lbmauchon.BackColor = M209.BackColor
    End Sub

    Private Sub M210_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M210.Click
        txtmauchon.Text = 210
        lbmauchon.BackColor = M210.BackColor
    End Sub

    Private Sub M211_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M211.Click
        txtmauchon.Text = 211
        lbmauchon.BackColor = M211.BackColor
    End Sub

    ''' <summary>
    ''' M212 is the fifty-sixth handler: 212 − 157 + 1 = 56.
    ''' </summary>
    Private Sub M212_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M212.Click
        txtmauchon.Text = 212
        lbmauchon.BackColor = M212.BackColor
    End Sub

    Private Sub M213_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M213.Click
        txtmauchon.Text = 213
        lbmauchon.BackColor = M213.BackColor
    End Sub

    Private Sub M214_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M214.Click
        txtmauchon.Text = 214
        lbmauchon.BackColor = M214.BackColor
    End Sub

    ''' <summary>
    ''' Worked case: "215" is 40 below the top index 255, so 40 handlers come after this one.
    ''' </summary>
    Private Sub M215_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M215.Click
        txtmauchon.Text = 215
        lbmauchon.BackColor = M215.BackColor
    End Sub

    Private Sub M216_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M216.Click
        txtmauchon.Text = 216
        lbmauchon.BackColor = M216.BackColor
    End Sub

    Private Sub M217_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M217.Click
        txtmauchon.Text = 217
        lbmauchon.BackColor = M217.BackColor
    End Sub

    ''' <summary>
    ''' Like every handler here, this one has no Try block. An exception in a TextChanged or
    ''' BackColorChanged listener would propagate out of this Click.
    ''' </summary>
    Private Sub M218_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M218.Click
        txtmauchon.Text = 218
        lbmauchon.BackColor = M218.BackColor
    End Sub

    Private Sub M219_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M219.Click
        txtmauchon.Text = 219
        lbmauchon.BackColor = M219.BackColor
    End Sub

    Private Sub M220_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M220.Click
        txtmauchon.Text = 220
        lbmauchon.BackColor = M220.BackColor
    End Sub

    ''' <summary>
    ''' M221 is the sixty-fifth handler: 221 − 157 + 1 = 65.
    ''' </summary>
    Private Sub M221_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M221.Click
        txtmauchon.Text = 221
        lbmauchon.BackColor = M221.BackColor
    End Sub

    Private Sub M222_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M222.Click
        txtmauchon.Text = 222
        lbmauchon.BackColor = M222.BackColor
    End Sub

    Private Sub M223_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M223.Click
        txtmauchon.Text = 223
        lbmauchon.BackColor = M223.BackColor
    End Sub

    ''' <summary>
    ''' The two controls are written and never read here. No value flows from lbmauchon back into
    ''' txtmauchon or the other way.
    ''' </summary>
    Private Sub M224_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M224.Click
        txtmauchon.Text = 224
        lbmauchon.BackColor = M224.BackColor
    End Sub

    Private Sub M225_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M225.Click
        txtmauchon.Text = 225
        lbmauchon.BackColor = M225.BackColor
    End Sub

    Private Sub M226_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M226.Click
        txtmauchon.Text = 226
        lbmauchon.BackColor = M226.BackColor
    End Sub

    ''' <summary>
    ''' Worked case: "227" is 70 above 157, the lowest index these handlers write.
    ''' </summary>
    Private Sub M227_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M227.Click
        txtmauchon.Text = 227
        lbmauchon.BackColor = M227.BackColor
    End Sub

    Private Sub M228_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M228.Click
        txtmauchon.Text = 228
        lbmauchon.BackColor = M228.BackColor
    End Sub

    Private Sub M229_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M229.Click
        txtmauchon.Text = 229
        lbmauchon.BackColor = M229.BackColor
    End Sub

    ''' <summary>
    ''' M230 is the seventy-fourth handler: 230 − 157 + 1 = 74.
    ''' </summary>
    Private Sub M230_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M230.Click
        txtmauchon.Text = 230
        lbmauchon.BackColor = M230.BackColor
    End Sub

    Private Sub M231_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M231.Click
        txtmauchon.Text = 231
        lbmauchon.BackColor = M231.BackColor
    End Sub

    Private Sub M232_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M232.Click
        txtmauchon.Text = 232
        lbmauchon.BackColor = M232.BackColor
    End Sub

    ''' <summary>
    ''' A click on M233 replaces both the text and the preview, even if the user had not clicked any
    ''' swatch before.
    ''' </summary>
    Private Sub M233_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M233.Click
        txtmauchon.Text = 233
        lbmauchon.BackColor = M233.BackColor
    End Sub

    Private Sub M234_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M234.Click
        txtmauchon.Text = 234
        lbmauchon.BackColor = M234.BackColor
    End Sub

    Private Sub M235_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M235.Click
        txtmauchon.Text = 235
        lbmauchon.BackColor = M235.BackColor
    End Sub

    ''' <summary>
    ''' M236 is the eightieth handler: 236 − 157 + 1 = 80.
    ''' </summary>
    Private Sub M236_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M236.Click
        txtmauchon.Text = 236
        lbmauchon.BackColor = M236.BackColor
    End Sub

    Private Sub M237_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M237.Click
        txtmauchon.Text = 237
        lbmauchon.BackColor = M237.BackColor
    End Sub

    Private Sub M238_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M238.Click
        txtmauchon.Text = 238
        lbmauchon.BackColor = M238.BackColor
    End Sub

    ''' <summary>
    ''' Worked case: "239" leaves 16 handlers above it, up to 255.
    ''' </summary>
    Private Sub M239_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M239.Click
        txtmauchon.Text = 239
        lbmauchon.BackColor = M239.BackColor
    End Sub

    Private Sub M240_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M240.Click
        txtmauchon.Text = 240
        lbmauchon.BackColor = M240.BackColor
    End Sub

    Private Sub M241_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M241.Click
        txtmauchon.Text = 241
        lbmauchon.BackColor = M241.BackColor
    End Sub

    ''' <summary>
    ''' Clicking M242 and then M243 changes the last digit of the text from 2 to 3 and leaves the
    ''' first two digits alone.
    ''' </summary>
    Private Sub M242_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M242.Click
        txtmauchon.Text = 242
        lbmauchon.BackColor = M242.BackColor
    End Sub

    Private Sub M243_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M243.Click
        txtmauchon.Text = 243
        lbmauchon.BackColor = M243.BackColor
    End Sub

    Private Sub M244_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M244.Click
        txtmauchon.Text = 244
        lbmauchon.BackColor = M244.BackColor
    End Sub

    ''' <summary>
    ''' M245 is the eighty-ninth handler: 245 − 157 + 1 = 89.
    ''' </summary>
    Private Sub M245_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M245.Click
        txtmauchon.Text = 245
        lbmauchon.BackColor = M245.BackColor
    End Sub

    Private Sub M246_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M246.Click
        txtmauchon.Text = 246
        lbmauchon.BackColor = M246.BackColor
    End Sub

    Private Sub M247_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M247.Click
        txtmauchon.Text = 247
        lbmauchon.BackColor = M247.BackColor
    End Sub

    ''' <summary>
    ''' Worked case: "248" is 7 below the top index, so M249 through M255 follow.
    ''' </summary>
    Private Sub M248_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M248.Click
        txtmauchon.Text = 248
        lbmauchon.BackColor = M248.BackColor
    End Sub

    Private Sub M249_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M249.Click
        txtmauchon.Text = 249
        lbmauchon.BackColor = M249.BackColor
    End Sub

    ''' <summary>
    ''' Both statements read and write controls only, so repeating this click never builds up state
    ''' anywhere else in the class.
    ''' </summary>
    Private Sub M250_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M250.Click
        txtmauchon.Text = 250
        lbmauchon.BackColor = M250.BackColor
    End Sub

    ''' <summary>
    ''' The Handles clause names M251, so this method runs when M251 is clicked. The text and the
    ''' color also both come from M251, whatever digits the method name carries.
    ''' </summary>
    Private Sub M521_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M251.Click
        ' Worked case: the text becomes "251", which matches the swatch named in the Handles
        ' clause.
        txtmauchon.Text = 251
        lbmauchon.BackColor = M251.BackColor
    End Sub

    Private Sub M252_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M252.Click
        txtmauchon.Text = 252
        lbmauchon.BackColor = M252.BackColor
    End Sub

    ''' <summary>
    ''' M253 is the ninety-seventh handler: 253 − 157 + 1 = 97.
    ''' </summary>
    Private Sub M253_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M253.Click
        txtmauchon.Text = 253
        lbmauchon.BackColor = M253.BackColor
    End Sub

    ''' <summary>
    ''' Worked case: "254" sits one below the top index, so M255 is the only swatch above it.
    ''' </summary>
    Private Sub M254_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M254.Click
        txtmauchon.Text = 254
        lbmauchon.BackColor = M254.BackColor
    End Sub

    ''' <summary>
    ''' The handlers run from 157 to 255, one per swatch, and 255 is the top of that range.
    ''' </summary>
    Private Sub M255_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M255.Click
        ' "255" has three characters, the same as the lowest value "157", so every index these
        ' handlers produce has a fixed width.
        txtmauchon.Text = 255
        ' After this line both controls describe M255 until another swatch is clicked.
        lbmauchon.BackColor = M255.BackColor
    End Sub
End Class
