''' <summary>
''' Connects to AutoCAD through late-bound COM and uses it to list the active drawing's layers, text
''' styles and blocks in combo boxes, and to create or open drawings. Each handler first calls the
''' parameterless ACADLink, which stores the connected application in the shared Acad field.
''' Handlers then read Acad, so the link must succeed before any Acad member is used. ACADLink also
''' rejects an instance that reports it is busy with a command or dialog.
''' </summary>
Public Class frmACad
    ''' <summary>
    ''' Link attaches to a running instance and asks before starting one, LinkNewSession attaches or
    ''' starts one without asking, and NewSession always starts a new instance.
    ''' </summary>
    Public Enum acAcadLink
        Link = 1
        NewSession
        LinkNewSession
    End Enum

    ''' <summary>
    ''' Untyped AutoCAD application object, filled by the parameterless ACADLink and read late-bound
    ''' by every handler.
    ''' </summary>
    Public Acad
    ''' <summary>
    ''' Returns True only when an instance was obtained, its state could be read and it was not
    ''' reported busy; only then is its visibility set. Because acad_app is ByRef, the caller's
    ''' variable keeps the instance even when a later check returns False.
    ''' </summary>
    Function ACADLink(ByRef acad_app As Object, Optional ByVal op As acAcadLink = acAcadLink.Link, Optional ByVal Visible As Boolean = True) As Boolean
        Select Case op
            Case acAcadLink.Link
                Try
                    acad_app = GetObject(, "AutoCAD.Application")
                Catch
                    'Neu AutoCAD chua chay thi tao moi
                    If MsgBox("AutoCAD chưa chạy, khởi động nó ?", MsgBoxStyle.YesNo, "Chú ý") = MsgBoxResult.Yes Then
                        Try
                            acad_app = CreateObject("AutoCAD.Application")
                        Catch ex As Exception
                            MsgBox("Có lỗi khi khởi động AutoCAD!", MsgBoxStyle.Information, "Chú ý")
                            Return False
                        End Try
                    Else
                        Return (False)
                    End If
                End Try
            ' Same as Link, but starts a new instance without asking when none is running.
            Case acAcadLink.LinkNewSession
                Try
                    acad_app = GetObject(, "AutoCAD.Application")
                Catch
                    Try
                        acad_app = CreateObject("AutoCAD.Application")
                    Catch ex As Exception
                        MsgBox("Có lỗi khi khởi động AutoCAD!", MsgBoxStyle.Information, "Chú ý")
                        Return False
                    End Try
                End Try
                'Tao mot session moi
            Case acAcadLink.NewSession
                Try
                    acad_app = CreateObject("AutoCAD.Application")
                Catch ex As Exception
                    MsgBox("Có lỗi khi khởi động AutoCAD!", MsgBoxStyle.Information, "Chú ý")
                    Return False
                End Try

        End Select
        Dim acadState As Object
        ' Any failure reading the state counts as a failed link.
        Try
            ' kiem tra xem chuong trinh co ranh khong
            acadState = acad_app.GetAcadState()
        Catch
            Return False
        End Try
        ' An error raised by IsQuiescent is ignored, so the link is then treated as ready.
        Try
            ' Neu Autocad dang ranh thi ma ta dang trong trang thai Quiescent
            If Not acadState.IsQuiescent Then
                MsgBox("AutoCAD chưa sẵn sàng. Hãy đóng hộp thoại đang mở hoặc thoát khỏi lệnh đang thực hiện", MsgBoxStyle.Critical, "Chú ý")
                Return (False) 'ket thuc neu chua ranh
            End If
        Catch
            'neu ham tra ve tu IsQuiescent gap loi!
        End Try
        acad_app.Visible = Visible
        Return True
    End Function
    ''' <summary>
    ''' Passes the Acad field ByRef, so the instance found or started is stored there.
    ''' </summary>
    Function ACADLink(Optional ByVal op As acAcadLink = acAcadLink.Link, Optional ByVal Visible As Boolean = True) As Boolean
        Return ACADLink(Acad, op, Visible)
    End Function
    ''' <summary>
    ''' Copies each item's Name into an array sized to Count; three layers give indices 0 to 2, and
    ''' an empty collection gives an empty array. Any error returns Nothing.
    ''' </summary>
    Function GetCollections(ByVal colls) As String()
        Try
            ReDim GetCollections(colls.Count - 1)
            For i As Integer = 0 To colls.Count - 1
                GetCollections.SetValue(colls.Item(i).Name, i)
            Next
        Catch
            Return Nothing
        End Try
    End Function

    Private Sub cbLayers_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbLayers.DropDown
        ' Relinks each time the list opens. If there is no active drawing, or GetCollections
        ' returns Nothing, the error is swallowed and the list stays empty.
        If ACADLink Then
            'Neu da link duoc va dang mo ban ve thi hien dang sach Layers
            cbLayers.Items.Clear()
            Try
                cbLayers.Items.AddRange(GetCollections(Acad.ActiveDocument.Layers))
            Catch
            End Try
        End If
    End Sub

    Private Sub cbTextStyles_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbTextStyles.DropDown
        If ACADLink Then
            'Neu da link duoc va dang mo ban ve thi hien dang sach TextStyles
            cbTextStyles.Items.Clear()
            Try
                cbTextStyles.Items.AddRange(GetCollections(Acad.ActiveDocument.TextStyles))
            Catch
            End Try
        End If
    End Sub

    Private Sub cbBlocks_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbBlocks.DropDown
        If ACADLink Then
            'Neu da link duoc va dang mo ban ve thi hien dang sach Blocks
            cbBlocks.Items.Clear()
            Try
                cbBlocks.Items.AddRange(GetCollections(Acad.ActiveDocument.Blocks))
            Catch
            End Try
        End If
    End Sub

    Private Sub cmdNewDwg_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNewDwg.Click
        If ACADLink() Then


            ' With no template chosen, the dialog starts in AutoCAD's template folder; cancelling
            ' leaves the text empty, so no drawing is added.
            If tbTemplate.Text = "" Then
                OpenFileDialog.InitialDirectory = Acad.Preferences.Files.TemplateDWGPath
                OpenFileDialog.Filter = "Bản vẽ mẫu|*.dwt"
                If OpenFileDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
                    tbTemplate.Text = OpenFileDialog.FileName
                End If
            End If

            If tbTemplate.Text <> "" Then
                Acad.Documents.Add(tbTemplate.Text)
                ' Brings the AutoCAD window to the front by its caption.
                AppActivate(Acad.Caption)

            End If
        End If
    End Sub


    Private Sub cmdGetTemplate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdGetTemplate.Click
        ' Picks a template without linking to AutoCAD; the dialog keeps whatever initial directory
        ' it last had.
        OpenFileDialog.Filter = "Bản vẽ mẫu|*.dwt"
        If OpenFileDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
            tbTemplate.Text = OpenFileDialog.FileName
        End If
    End Sub

    Private Sub cmdOpenDwg_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOpenDwg.Click
        If ACADLink() Then
            OpenFileDialog.Filter = "Bản vẽ|*.dwg"
            If OpenFileDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
                ' Opens the chosen drawing in the linked instance, which becomes its active
                ' document.
                Acad.Documents.Open(OpenFileDialog.FileName)
            End If
        End If
    End Sub
End Class
