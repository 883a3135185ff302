' Issue 13 (network forms): event methods now joined, and stops that stop.
Imports CalviMex

Public Class NetworkFormTests

    Private Shared ReadOnly KetQua As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.Personal), "CalviMex")

    Private Shared Function Mo(Of T As Form)(ByVal item As ToolStripItem) As T
        item.PerformClick() : Pump()
        Return CType(OpenForm(GetType(T).Name), T)
    End Function

    ' Free net A B C D, 6 angles and 6 sides (mb 5", a 2 mm, b 2 ppm): with the distance formula the form now sets on
    ' opening, least squares with inner constraints on the given coordinates (computed apart) gives these points, mo 0.514.
    <Fact>
    Public Sub BinhSaiLuoiTuDoBonDiem()
        Dim f = Mo(Of frmBsmbtd)(Doc().mnuBsmbtd)
        Dim p = TempFile("net13", "td4.SL", "LuoiTD4", "4 6 6 0", "5 2 2 0", "A 1000.000 1000.000", "B 1000.000 1300.000",
            "C 1250.000 1320.000", "D 1220.000 980.000", "D A B 95 11 46.7", "A B C 94 34 43.5", "B C D 80 22 35.2",
            "C D A 89 50 57.6", "C A B 37 59 56.7", "A C B 312 34 37.0", "A B 299.995", "B C 250.808", "C D 341.347",
            "D A 220.897", "A C 406.094", "B D 388.323")
        Answer(Sub() f.mnunhaptutep.PerformClick(), Function(d) TypeFile(d, p))
        Doc().rtfText.Text = ""
        Answer(Sub() f.Command1.PerformClick(), Function(d) ClickButton(d, "Không định dạng") OrElse (Doc().rtfText.Text = "" AndAlso ClickButton(d, "Yes")))
        Done(f)
        Dim r = Doc().rtfText.Text
        For Each diem In {"A\s+\|\s*1000\.002\|\s*999\.998", "B\s+\|\s*1000\.000\|\s*1299\.993", "C\s+\|\s*1250\.007\|\s*1320\.016", "D\s+\|\s*1219\.991\|\s*979\.993", "mo = 0\.514"}
            Assert.Matches(diem, r)
        Next
    End Sub

    ' Joined handlers run: "Ghi số liệu ra tệp" writes the free net's data; a letter typed in frmBsmbpt's mb box is refused.
    <Fact>
    Public Sub SuKienDaNoi()
        Dim f = Mo(Of frmBsmbtd)(Doc().mnuBsmbtd)
        Dim p = TempFile("net13", "td3.SL", "LuoiTD", "3 3 3 0", "5 2 3 0.01", "A 1000.000 1000.000", "B 1000.000 1100.000",
            "C 1100.000 1100.000", "A B C 90 00 00", "B C A 45 00 00", "C A B 45 00 06", "A B 100.000", "B C 100.000", "A C 141.421")
        Answer(Sub() f.mnunhaptutep.PerformClick(), Function(d) TypeFile(d, p))
        File.Delete(p & ".ghi")
        Answer(Sub() f.mnughisolieuratep.PerformClick(), Function(d) TypeFile(d, p & ".ghi"))
        Done(f)
        Assert.StartsWith("LuoiTD" & vbCrLf & "3 3 3 0" & vbCrLf & "5 2 3 0.01" & vbCrLf & "A", File.ReadAllText(p & ".ghi"))
        Dim g = Mo(Of frmBsmbpt)(Doc().mnuBsmbpt)
        Dim e As New KeyPressEventArgs("x"c)
        Dim seen = Answer(Sub() g.txtmb.ComboBox.GetType().GetMethod("OnKeyPress", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(g.txtmb.ComboBox, {e}), Nothing)
        Done(g)
        Assert.True(e.Handled)
        Assert.Equal({"Thông báo: Chú ý: Ô này chỉ nhập số, không nhập chữ cái"}, seen)
    End Sub

    ' Settlement marks M2 +3 mm and M3 +10 mm against M1 (mt 1 mm): M3 drops out, then M1 and M2 differ by 3 mm, so the
    ' datum is refused and no report follows.
    <Fact>
    Public Sub OnDinhMocLunTuChoi()
        Dim f = Mo(Of frmCDDung)(Doc().mnuDanhgia_doondinh_moclun)
        Dim p = TempFile("net13", "lun.SL", "MocLun", "3 3", "M1 10.000", "M2 11.000", "M3 12.000", "M1 M2 1.003 1", "M2 M3 1.007 1", "M1 M3 2.010 2")
        Answer(Sub() f.mnudocsolieututep.PerformClick(), Function(d) TypeFile(d, p))
        File.Delete(Path.Combine(KetQua, "KQQTLun.doc"))
        Dim seen = CloseDialogs(Sub() f.Command1.PerformClick())
        Done(f)
        Assert.Contains(seen, Function(s) s.Contains("Lưới có sở không đảm bảo kỹ thuật"))
        Assert.DoesNotContain(seen, Function(s) s.Contains("Đã đánh giá xong"))
        Assert.False(File.Exists(Path.Combine(KetQua, "KQQTLun.doc")))
    End Sub

    ' Pre-analysis with angle accuracy 0: the refusal stops the job, no report is written and no diagram offered.
    <Theory>
    <InlineData("KQUTMBPT.KQ")>
    <InlineData("KQUTMBTD.kq")>
    Public Sub UocTinhKhongSaiSoGoc(ByVal tep As String)
        Dim p = TempFile("net13", "ut.SL", "LuoiUT", "2 1 2 2 0", "0 2 3 0.01", "A 1000 1000", "B 1000 1100", "P 1100 1100", "A B P", "B P A", "B P", "A P")
        File.Delete(Path.Combine(KetQua, tep))
        Dim f As Form, seen As List(Of String)
        If tep.Contains("PT") Then
            Dim u = Mo(Of frmUtmbpt)(Doc().mnuUtmbpt) : f = u
            Answer(Sub() u.mnuDocSLtutep.PerformClick(), Function(d) TypeFile(d, p))
            seen = CloseDialogs(Sub() u.Command1.PerformClick())
        Else
            Dim u = Mo(Of frmUtmbtd)(Doc().mnuUtmbtd) : f = u
            Answer(Sub() u.mnunhaptutep.PerformClick(), Function(d) TypeFile(d, p))
            seen = CloseDialogs(Sub() u.Command1.PerformClick())
        End If
        Done(f)
        Assert.Contains("Thông báo: Bạn chưa nhập sai số đo góc", seen)
        Assert.DoesNotContain(seen, Function(s) s.Contains("đồ hình"))
        Assert.False(File.Exists(Path.Combine(KetQua, tep)))
    End Sub

End Class
