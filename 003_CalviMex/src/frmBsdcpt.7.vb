' Writes the English elevation network adjustment report as an RTF file, KQBSDCPT.doc, in the
' CalviMex folder under My Documents. The report is built in order: network counts, the control
' point table, adjusted heights of the new points, the observation table with residuals and RMS,
' and the accuracy summary. It reads the point array diem, the observation array trido and the
' adjustment results V, P, R, mo, imaxH, maxH, imaxhij and maxhij, so these must already be filled
' before it is called. Option buttons and cboDCX on the form choose the units and the number of
' decimals.
Imports CalviMex.clsStation
Partial Friend Class frmBsdcpt
	Inherits System.Windows.Forms.Form
    Private Sub VietKetQuaRaTepWordEN()
        ' A runtime error stops the report: it is shown to the user, Coloi is set and the file is
        ' closed.
        On Error GoTo LoiGhiTep
        ' Shh and Sdd receive the "0" that pads a one-digit day or month in the signature date.
        Dim Shh As String = ""
        Dim Sdd As String = ""
        Dim Snn As String = ""
        ' File number 3 must not already be open anywhere else in the program. OpenMode.Output
        ' overwrites an existing report, and the CalviMex folder under My Documents must already
        ' exist. The content is RTF, which Word opens despite the .doc extension.
        FileOpen(3, (Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) + "\CalviMex\KQBSDCPT.doc"), OpenMode.Output)
        ' The \paperw, \paperh and margin values are in twips, at 1440 per inch, so 11907 x 16840
        ' is an A4 page. The footer holds a centred PAGE field. RTF ignores the line breaks that
        ' PrintLine adds, so mixing Print and PrintLine does not change the layout. Every "{"
        ' opened here and below must be closed by a later "}", ending at the final "}}".
        PrintLine(3, "{\rtf {\fonttbl {\f0\fswiss Times New Roman;}} \paperw11907\paperh16840\margl1418" & "\margr1021\margt1134\margb1134 {\footer \pard\qc {\field{\fldinst PAGE}}")
        ' The leading "\par }" closes the footer group before the bold title group opens.
        PrintLine(3, "\par }{\b\f0\fs28 ELEVATION NETWORK ADJUSTMENT REPORT")
        Print(3, "\par")
        PrintLine(3, "\par }{\b\i\f0\fs28 Name of project:" & txttenluoi.Text)
        Print(3, "\par")
        Print(3, "\par }{\b\f0\fs28 I. }{\b\f0\fs28 Specifications network")
        Print(3, "\par")
        ' The unit of TongSN depends on the leveling mode: kilometres of line when optBStheotuyen
        ' is checked, otherwise a count of stations.
        PrintLine(3, "\par }{\f0\fs28   + Total point in network" & vbTab & vbTab & ": " & CStr(nd))
        PrintLine(3, "\par   + Number of control points" & vbTab & vbTab & ": " & CStr(ng))
        PrintLine(3, "\par   + Number of new points" & vbTab & vbTab & ": " & CStr(nxd))
        PrintLine(3, "\par   + Number of levelling measurement" & vbTab & ": " & CStr(ndo))
        If optBStheotuyen.Checked = True Then
            PrintLine(3, "\par   + Total length measurements" & vbTab & vbTab & ": " & Format$(TongSN, "0.000") & " km")
        Else
            PrintLine(3, "\par   + Total number of stations" & vbTab & vbTab & ": " & Format$(TongSN, "0") & "stations")
        End If
        Print(3, "\par")
        Print(3, "\par }{\b\f0\fs28 II. Control point list")
        Print(3, "\par}")
        ' \trowd starts a row definition; each \cellx gives a cell's right edge in twips, here
        ' 900, 3150, 4800 and 7000, with single borders on all four sides.
        Print(3, "\par \trowd\trgaph108\trleft ")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx900")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx3150")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx4800")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx7000")
        Print(3, "\pard \qc\intbl {\f0\fs28 Ord \cell \ Point name \cell \ Height (m) \cell \ Notes \cell \row ")
        ' The same four-cell definition is repeated for the data rows, and RTF reuses it for each
        ' following \row.
        Print(3, "\trowd \trgaph108\trleft ")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx900")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx3150")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx4800")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx7000")
        ' Control points are stored in diem after the nxd new points, so indexes nxd to nd-1 are
        ' printed and renumbered from 1. For example, with nxd = 5 and nd = 8, points 5, 6 and 7
        ' appear as 1, 2 and 3.
        For i = nxd To nd - 1
            ' Only rows after the first begin by closing the previous row with \row; the row after
            ' the loop closes the last one.
            If i = nxd Then
                Print(3, "\pard \qc\intbl ")
            Else
                Print(3, "\pard \intbl \row \pard \qc\intbl ")
            End If
            Print(3, Format$(i - nxd + 1, "###") & "\cell \pard\qc\intbl " & diem(i).ten & "\cell \pard\qr\intbl ")
            ' SelectedIndex 0, 1 and 2 print heights with 3, 4 and 5 decimals, and the Notes cell
            ' is left blank. Only these three indexes write the height cell.
            If cboDCX.SelectedIndex = 0 Then
                Print(3, Format$(diem(i).H, "0.000") & " \cell \pard\qc\intbl    \cell ")
            End If
            If cboDCX.SelectedIndex = 1 Then
                Print(3, Format$(diem(i).H, "0.0000") & " \cell \pard\qc\intbl    \cell ")
            End If
            If cboDCX.SelectedIndex = 2 Then
                Print(3, Format$(diem(i).H, "0.00000") & " \cell \pard\qc\intbl    \cell ")
            End If
        Next i
        Print(3, "\pard \intbl\row\pard ")
        PrintLine(3, "\par }\pard {\b\f0\fs28 III. }{\b\f0\fs28 Adjusted height")
        PrintLine(3, "\par ")
        Print(3, "\par }\trowd \trgaph108\trleft ")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx900")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx3150")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx4800")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx6500")
        Print(3, "\pard \qc\intbl {\f0\fs28 Ord \cell \pard\qc\intbl Point name \cell" & "\pard\qc\intbl Height(m) \cell" & "\pard\qc\intbl RMS(mm) \cell \pard\intbl\row ")
        PrintLine(3, "\trowd \trgaph108\trleft ")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx900")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx3150")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx4800")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx6500")
        ' The new points occupy indexes 0 to nxd-1 and are numbered from 1.
        For i = 0 To nxd - 1
            If i = 0 Then
                Print(3, "\pard \qc\intbl ")
            Else
                Print(3, "\pard \intbl \row\pard\qc\intbl ")
            End If
            Print(3, Format$(i + 1, "###") & "\cell \pard \qc\intbl " & diem(i).ten & "\cell \pard \qc\intbl ")
            If cboDCX.SelectedIndex = 0 Then
                Print(3, Format$(diem(i).H, "0.000") & "\cell \pard \qc\intbl ")
                ' The RMS is mo times the square root of R at index i + ir(i). Its decimals rise
                ' with the height decimals: none, one or two. For example, mo = 2.00 and R = 2.25
                ' give 3 at index 0.
                PrintLine(3, Format$(mo * Math.Sqrt(R(i + ir(i))), "0") & " \cell ")
            End If
            If cboDCX.SelectedIndex = 1 Then
                Print(3, Format$(diem(i).H, "0.0000") & "\cell \pard \qc\intbl ")
                PrintLine(3, Format$(mo * Math.Sqrt(R(i + ir(i))), "0.0") & " \cell ")
            End If
            If cboDCX.SelectedIndex = 2 Then
                Print(3, Format$(diem(i).H, "0.00000") & "\cell \pard \qc\intbl ")
                PrintLine(3, Format$(mo * Math.Sqrt(R(i + ir(i))), "0.00") & " \cell ")
            End If
        Next i
        Print(3, "\pard \intbl \row \pard ")
        PrintLine(3, "\par }\pard {\b\f0\fs28 IV. }{\b\f0\fs28 Observations, adjusted elements")
        PrintLine(3, "\par ")
        ' The observation table has eight cells, with right edges from 900 to 9800 twips.
        PrintLine(3, "\par }\trowd\trgaph108\trleft")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx900")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx2550")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx4200")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx5100")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx6500")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx7500")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx8900")
        PrintLine(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx9800")
        If optBStheotuyen.Checked = True Then
            PrintLine(3, "\pard\qc\intbl {\f0\fs28 Obs \cell \pard\qc\intbl From Point \cell \pard\qc\intbl To Point \cell \pard\qc\intbl [S] \cell ")
        Else
            PrintLine(3, "\pard\qc\intbl {\f0\fs28 Obs \cell \pard\qc\intbl From Point \cell \pard\qc\intbl To Point \cell \pard\qc\intbl [n] \cell ")
        End If
        PrintLine(3, "\pard\qc\intbl Obs.H \cell \pard\qc\intbl Res \cell ")
        PrintLine(3, "\pard\qc\intbl Adj.H \cell \pard\qc\intbl RMS \cell \pard\intbl \row }")
        ' The unit row draws only left and right borders, so it reads as a continuation of the
        ' header cells above it.
        PrintLine(3, "\trowd\trgaph108\trleft")
        Print(3, "\clbrdrl\brdrs\clbrdrr\brdrs\cellx900")
        Print(3, "\clbrdrl\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx2550")
        Print(3, "\clbrdrl\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx4200")
        Print(3, "\clbrdrl\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx5100")
        Print(3, "\clbrdrl\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx6500")
        Print(3, "\clbrdrl\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx7500")
        Print(3, "\clbrdrl\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx8900")
        PrintLine(3, "\clbrdrl\brdrs\clbrdrr\brdrs\cellx9800")
        If optBStheotuyen.Checked = True Then
            PrintLine(3, "\qc\intbl {\f0\fs28 ID \cell \pard\qc\intbl (i) \cell \pard\qc\intbl (j) \cell" & "\pard\qc\intbl (km) \cell  ")
        Else
            PrintLine(3, "\qc\intbl {\f0\fs28 ID \cell \pard\qc\intbl (i) \cell \pard\qc\intbl (j) \cell" & "\pard\qc\intbl (tr) \cell  ")
        End If
        ' With optmet checked, heights are shown in metres and residuals in millimetres. Otherwise
        ' every column is shown in millimetres.
        If optmet.Checked = True Then
            PrintLine(3, "\pard\qc\intbl (m) \cell \pard\qc\intbl (mm) \cell ")
            PrintLine(3, "\pard\qc\intbl (m) \cell \pard\qc\intbl (mm) \cell \pard\intbl \row ")
        Else
            PrintLine(3, "\pard\qc\intbl (mm) \cell \pard\qc\intbl (mm) \cell ")
            PrintLine(3, "\pard\qc\intbl (mm) \cell \pard\qc\intbl (mm) \cell \pard\intbl \row ")
        End If
        PrintLine(3, "\trowd \trgaph108\trleft")
        Print(3, "\clbrdrt\brdrs \clbrdrl\brdrs \clbrdrb\brdrs \clbrdrr\brdrs \cellx900")
        Print(3, "\clbrdrt\brdrs \clbrdrl\brdrs \clbrdrb\brdrs \clbrdrr\brdrs \cellx2550")
        Print(3, "\clbrdrt\brdrs \clbrdrl\brdrs \clbrdrb\brdrs \clbrdrr\brdrs \cellx4200")
        Print(3, "\clbrdrt\brdrs \clbrdrl\brdrs \clbrdrb\brdrs \clbrdrr\brdrs \cellx5100")
        Print(3, "\clbrdrt\brdrs \clbrdrl\brdrs \clbrdrb\brdrs \clbrdrr\brdrs \cellx6500")
        Print(3, "\clbrdrt\brdrs \clbrdrl\brdrs \clbrdrb\brdrs \clbrdrr\brdrs \cellx7500")
        Print(3, "\clbrdrt\brdrs \clbrdrl\brdrs \clbrdrb\brdrs \clbrdrr\brdrs \cellx8900")
        PrintLine(3, "\clbrdrt\brdrs \clbrdrl\brdrs \clbrdrb\brdrs \clbrdrr\brdrs \cellx9800")
        ' Each observation gets one row. trido(i).ds and trido(i).dt are written as the from and
        ' to points, and trido(i).sn is written as the length or station count.
        For i = 0 To ndo - 1
            If i = 0 Then
                Print(3, "\pard \qc\intbl ")
            Else
                Print(3, "\pard \intbl \row \pard \qc\intbl ")
            End If
            Print(3, Format$(i + 1, "###") & " \cell \pard \qc\intbl " & trido(i).ds & " \cell \pard\qc\intbl " & trido(i).dt & " \cell \pard\qr\intbl " & trido(i).sn & " \cell \pard\qr\intbl ")
            If optmet.Checked = True Then
                ' The text of the selected cboDCX item serves as the Format pattern for heights,
                ' so every item must be a valid numeric pattern.
                Print(3, Format$(trido(i).hi, cboDCX.Text) & " \cell \pard \qr\intbl ")
                If cboDCX.SelectedIndex = 0 Then
                    ' V(i) is in millimetres, so it is divided by 1000 before being added to the
                    ' metre height. For example, hi = 1.2345 and V = 2.3 give an adjusted height
                    ' of 1.2368. The RMS column is mo times the square root of P(i).
                    PrintLine(3, Format$(V(i), "##0") & " \cell \pard\qr\intbl " & Format$(trido(i).hi + (V(i) / 1000), cboDCX.Text) & "\cell \pard\qr\intbl " & Format$(mo * Math.Sqrt(P(i)), "##0") & " \cell ")
                End If
                If cboDCX.SelectedIndex = 1 Then
                    PrintLine(3, Format$(V(i), "##0.0") & " \cell \pard\qr\intbl " & Format$(trido(i).hi + (V(i) / 1000), cboDCX.Text) & "\cell \pard\qr\intbl " & Format$(mo * Math.Sqrt(P(i)), "##0.0") & " \cell ")
                End If
                If cboDCX.SelectedIndex = 2 Then
                    PrintLine(3, Format$(V(i), "##0.00") & " \cell \pard\qr\intbl " & Format$(trido(i).hi + (V(i) / 1000), cboDCX.Text) & "\cell \pard\qr\intbl " & Format$(mo * Math.Sqrt(P(i)), "##0.00") & " \cell ")
                End If
            Else
                ' In millimetre mode, hi is scaled by 1000 and V is added unchanged. For example,
                ' hi = 1.2345 and V = 2.3 give 1234.5 and 1236.8. Every column here uses the
                ' cboDCX pattern.
                Print(3, Format$(trido(i).hi * 1000, cboDCX.Text) & " \cell \pard \qr\intbl ")
                PrintLine(3, Format$(V(i), cboDCX.Text) & " \cell \pard\qr\intbl " & Format$(((trido(i).hi * 1000) + V(i)), cboDCX.Text) & "\cell \pard\qr\intbl " & Format$(mo * Math.Sqrt(P(i)), cboDCX.Text) & " \cell ")
            End If
        Next i
        PrintLine(3, "\pard \intbl\row\pard ")
        PrintLine(3, "\par }\pard {\b\f0\fs28 V. }{\b\f0\fs28 Estimated accuracy result ")
        PrintLine(3, "\par }")
        ' The unit line depends on the checked option: per kilometre for optBStheotuyen, per
        ' station for optBStheotram. If neither is checked, the line is skipped.
        If optBStheotuyen.Checked = True Then
            Print(3, "\par \f0\fs28      - Root mean square error (weighting scalar=1) mo = " & ChrW(177) & " " & Format$(mo, "##0.00") & " mm/Km")
        End If
        If optBStheotram.Checked = True Then
            Print(3, "\par \f0\fs28      - Root mean square error (weighting scalar=1) mo = " & ChrW(177) & " " & Format$(mo, "##0.00") & " mm/Tr¹m")
        End If
        ' imaxH and imaxhij index diem and trido and must be in range. The printed values are mo
        ' times the square roots of maxH and maxhij.
        PrintLine(3, "\par      - Max RMSE of height point : mH(" & RTrim(diem(imaxH).ten) & ") = " & Format$(mo * Math.Sqrt(maxH), "0.00") & "(mm).")
        PrintLine(3, "\par      - Max RMSE of levelling measurement : m(" & RTrim(trido(imaxhij).ds) & " -  " & RTrim(trido(imaxhij).dt) & ") = " & Format$(mo * Math.Sqrt(maxhij), "0.00") & " (mm).")
        PrintLine(3, "\par       -----------------------------------------------------")
        ' Str gives a positive number a leading space, so a one-digit day has length 2 and gets a
        ' "0" prefix. For example, day 7 gives " 7", which prints as 07, while day 17 gives " 17",
        ' of length 3, with no prefix.
        If Len(Str(Today.Day)) = 2 Then
            Shh = "0"
        End If
        If Len(Str(Today.Day)) = 3 Then
            Shh = ""
        End If
        If Len(Str(Today.Month)) = 2 Then
            Sdd = "0"
        End If
        If Len(Str(Today.Month)) = 3 Then
            Sdd = ""
        End If
        PrintLine(3, "\par                               Date " & Shh & Today.Day & " month " & Sdd & Month(Today) & " year " & Year(Today))
        PrintLine(3, "\par        Observing   staff :........................")
        PrintLine(3, "\par        Calcutating staff :........................")
        ' The version is printed as major.minor taken from the assembly info.
        PrintLine(3, "\par        The results were calculated by software CalviMex " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & ".")
        PrintLine(3, "\par     ----------------------ooo0ooo -------------------------")
        ' The two braces close the body group and the outer \rtf group opened at the start.
        PrintLine(3, "\par }}")
        FileClose(3)
        ' Exit Sub keeps the normal path from falling into the handler, which would show a message
        ' and set Coloi.
        Exit Sub
LoiGhiTep:
        MsgBox(Err.Description, MsgBoxStyle.Critical)
        Coloi = True
        FileClose(3)
    End Sub
End Class
