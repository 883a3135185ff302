Partial Class frmCDWGS84VN2000
    Inherits System.Windows.Forms.Form

    ''----------------------Kinh tuyen truc cu---------------

    Private Sub cboKTtruccu_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboKTtruccu.SelectedIndexChanged

        ' Holds a snapshot of the combo text, so the Select below compares a single value, and
        ' writing the two boxes later does not change it. Under the default Option Compare Binary
        ' the comparison is ordinal, so letter case and the Unicode form of each accent must both
        ' match.
        Dim kinhtuyentruc As String

        ' Text is read here, not SelectedIndex, so reordering or inserting combo items does not
        ' shift the mapping. Renaming an item does break its match.
        kinhtuyentruc = cboKTtruccu.Text
        ' Lookup is by the displayed text, so each Case label must equal the combo item exactly,
        ' including diacritics, as in "Vũng Tầu" or "TT-Huế". A text that matches no label, such
        ' as an empty one when the selection is cleared, leaves both boxes holding whatever was
        ' there before.
        Select Case kinhtuyentruc

            ' Each province sets degrees and minutes together, so the pair always comes from one
            ' row. Both boxes are overwritten on every matching selection, which discards any
            ' value typed in by hand.
            Case "An Giang"
                ' Setting Text raises this box's TextChanged at once, so any handler on txtDocu
                ' runs while txtPhutcu still holds the previous selection's minutes. The two boxes
                ' agree only after the next line.
                txtDocu.Text = "104"
                ' Minutes are always two digits and one of 00, 15, 30 or 45 throughout this table.
                ' For example 104° 45' is 104 + 45/60 = 104.75 decimal degrees.
                txtPhutcu.Text = "45"

            ' Bắc Giang, Bạc Liêu, Bắc Ninh and Bắc Kạn differ only in the accent on the first
            ' word, so a label written with the wrong mark falls through silently rather than
            ' picking a neighbour.
            Case "Bắc Giang"
                ' The values are stored as text, not numbers, so whatever reads the boxes must
                ' parse "107" and "00" itself. Here "00" parses to 0 minutes, giving 107.0
                ' degrees.
                txtDocu.Text = "107"
                txtPhutcu.Text = "00"

            Case "Bắc Kạn"
                txtDocu.Text = "106"
                txtPhutcu.Text = "30"

            Case "Bạc Liêu"
                txtDocu.Text = "105"
                txtPhutcu.Text = "00"

            Case "Bắc Ninh"
                txtDocu.Text = "105"
                txtPhutcu.Text = "30"

            Case "Bến Tre"
                txtDocu.Text = "105"
                txtPhutcu.Text = "45"

            Case "Bình Định"
                txtDocu.Text = "108"
                txtPhutcu.Text = "15"

            Case "Bình Dương"
                txtDocu.Text = "105"
                txtPhutcu.Text = "45"

            Case "Bình Phước"
                txtDocu.Text = "106"
                txtPhutcu.Text = "15"

            Case "Bình Thuận"
                txtDocu.Text = "108"
                txtPhutcu.Text = "30"

            ' No Case label repeats, so the order of the cases does not matter; Select Case takes
            ' the only match, and moving this entry elsewhere in the list changes nothing.
            Case "Vũng Tầu"
                txtDocu.Text = "107"
                txtPhutcu.Text = "45"

            Case "Cà Mau"
                txtDocu.Text = "104"
                txtPhutcu.Text = "30"

            Case "Cần Thơ"
                txtDocu.Text = "105"
                txtPhutcu.Text = "00"

            Case "Cao Bằng"
                txtDocu.Text = "105"
                txtPhutcu.Text = "45"

            Case "Đà Nẵng"
                txtDocu.Text = "107"
                txtPhutcu.Text = "45"

            ' Across the whole table the degrees run from 103 to 108 and the largest pair is 108°
            ' 30', so the decimal value always lies between 103.0 and 108.5.
            Case "Đắc Lắc"
                txtDocu.Text = "108"
                txtPhutcu.Text = "30"

            ' Lai Châu gives the same 103° 00', and other pairs repeat as well, such as 105° 00'
            ' for Bạc Liêu, Cần Thơ, Hà Nội, Vĩnh Phúc and more. The boxes alone therefore cannot
            ' tell which province was chosen.
            Case "Điện Biên"
                txtDocu.Text = "103"
                txtPhutcu.Text = "00"

            Case "Đồng Nai"
                txtDocu.Text = "107"
                txtPhutcu.Text = "45"

            Case "Đồng Tháp"
                txtDocu.Text = "105"
                txtPhutcu.Text = "00"

            Case "Gia Lai"
                txtDocu.Text = "108"
                txtPhutcu.Text = "30"

            Case "Hà Giang"
                txtDocu.Text = "105"
                txtPhutcu.Text = "30"

            Case "Hà Nam"
                txtDocu.Text = "105"
                txtPhutcu.Text = "00"

            Case "Hà Nội"
                txtDocu.Text = "105"
                txtPhutcu.Text = "00"

            Case "Hà Tĩnh"
                txtDocu.Text = "105"
                txtPhutcu.Text = "30"

            Case "Hải Dương"
                txtDocu.Text = "105"
                txtPhutcu.Text = "30"

            Case "Hải Phòng"
                txtDocu.Text = "105"
                txtPhutcu.Text = "45"

            ' The accent position in "Hoà", as in "Khánh Hoà", must match the combo item exactly;
            ' a spelling with the mark on another vowel, or a decomposed form using combining
            ' marks, is a different string and finds no Case.
            Case "Hoà Bình"
                txtDocu.Text = "106"
                txtPhutcu.Text = "00"

            Case "Hưng Yên"
                txtDocu.Text = "105"
                txtPhutcu.Text = "30"

            Case "Khánh Hoà"
                txtDocu.Text = "108"
                txtPhutcu.Text = "15"

            Case "Kiên Giang"
                txtDocu.Text = "104"
                txtPhutcu.Text = "30"

            Case "Kon Tum"
                txtDocu.Text = "107"
                txtPhutcu.Text = "30"

            Case "Lai Châu"
                txtDocu.Text = "103"
                txtPhutcu.Text = "00"

            Case "Lâm Đồng"
                txtDocu.Text = "107"
                txtPhutcu.Text = "45"

            Case "Lạng Sơn"
                txtDocu.Text = "107"
                txtPhutcu.Text = "15"

            Case "Lào Cai"
                txtDocu.Text = "104"
                txtPhutcu.Text = "45"

            Case "Long An"
                txtDocu.Text = "105"
                txtPhutcu.Text = "45"

            Case "Nam Định"
                txtDocu.Text = "105"
                txtPhutcu.Text = "30"

            Case "Nghệ An"
                txtDocu.Text = "104"
                txtPhutcu.Text = "45"

            Case "Ninh Bình"
                txtDocu.Text = "105"
                txtPhutcu.Text = "00"

            ' Here 108° 15' is 108 + 15/60 = 108.25, and the same pair is also used for Bình Định
            ' and Khánh Hoà.
            Case "Ninh Thuận"
                txtDocu.Text = "108"
                txtPhutcu.Text = "15"

            Case "Phú Thọ"
                txtDocu.Text = "104"
                txtPhutcu.Text = "45"

            Case "Phú Yên"
                txtDocu.Text = "108"
                txtPhutcu.Text = "30"

            Case "Quảng Bình"
                txtDocu.Text = "106"
                txtPhutcu.Text = "00"

            Case "Quảng Nam"
                txtDocu.Text = "107"
                txtPhutcu.Text = "45"

            Case "Quảng Ngãi"
                txtDocu.Text = "108"
                txtPhutcu.Text = "00"

            Case "Quảng Ninh"
                txtDocu.Text = "107"
                txtPhutcu.Text = "45"

            Case "Quảng Trị"
                txtDocu.Text = "106"
                txtPhutcu.Text = "15"

            Case "Sóc Trăng"
                txtDocu.Text = "105"
                txtPhutcu.Text = "30"

            Case "Sơn La"
                txtDocu.Text = "104"
                txtPhutcu.Text = "00"

            Case "Tây Ninh"
                txtDocu.Text = "105"
                txtPhutcu.Text = "30"

            Case "Thái Bình"
                txtDocu.Text = "105"
                txtPhutcu.Text = "30"

            Case "Thái Nguyên"
                txtDocu.Text = "106"
                txtPhutcu.Text = "30"

            Case "Thanh Hoá"
                txtDocu.Text = "105"
                txtPhutcu.Text = "00"

            Case "Tiền Giang"
                txtDocu.Text = "105"
                txtPhutcu.Text = "45"

            ' Abbreviated labels such as this one and "TT-Huế" include the period and the hyphen,
            ' so the combo item must carry the same punctuation with no extra spaces.
            Case "TP.HCM"
                txtDocu.Text = "105"
                txtPhutcu.Text = "45"

            Case "Trà Vinh"
                txtDocu.Text = "105"
                txtPhutcu.Text = "30"

            Case "TT-Huế"
                txtDocu.Text = "107"
                txtPhutcu.Text = "00"

            Case "Tuyên Quang"
                txtDocu.Text = "106"
                txtPhutcu.Text = "00"

            Case "Vĩnh Long"
                txtDocu.Text = "105"
                txtPhutcu.Text = "30"

            Case "Vĩnh Phúc"
                txtDocu.Text = "105"
                txtPhutcu.Text = "00"

            ' This is the last row of the table, and nothing runs after End Select, so the handler
            ' never clears, validates or converts the two boxes. Yên Bái shares 104° 45' with An
            ' Giang, Lào Cai, Nghệ An and Phú Thọ.
            Case "Yên Bái"
                txtDocu.Text = "104"
                txtPhutcu.Text = "45"
        End Select
    End Sub


End Class
