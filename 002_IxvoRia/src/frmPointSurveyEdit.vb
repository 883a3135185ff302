' Lets the user pick a survey-point block in the active drawing, shows its Point, Elev and Desc
' attributes in three text boxes, and writes the edited text back into those attributes. The
' Select handler hides the form while prompting and reads the block inside a read-only
' transaction. It stores the picked block's ObjectId in pointId. Update depends on that field and
' does nothing until a pick has set it. Update locks the document and opens the block and each of
' its attributes for write.
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD
Imports System.Data.OleDb       ' Nhập thư viện quản trị CSDL
Imports System.Windows.Forms
Imports Autodesk.AutoCAD.Colors
Imports Autodesk.AutoCAD.Runtime
Imports Autodesk.AutoCAD.Geometry
Imports Autodesk.AutoCAD.EditorInput.PromptEntityResult

Public Class frmPointSurveyEdit
    ' The picked block, whose attributes Update writes back.
    Private pointId As ObjectId

    ''' <summary>
    ''' Hides the form so the drawing can take the picks. The form is made visible again on each
    ''' return path. Only the first pick is read; the second must not end in error or cancel.
    ''' </summary>
    Private Sub btPointSelect_Click(sender As Object, e As EventArgs) Handles btPointSelect.Click

        Dim i As Integer = 0
        Dim points(i) As mdTopo.PointInfo
        Me.Visible = False

        Dim acDoc As Document = Autodesk.AutoCAD.ApplicationServices.Application.DocumentManager.MdiActiveDocument
        Dim acCurDb As Database = acDoc.Database

        Dim pPtOpts As PromptEntityOptions
        pPtOpts = New PromptEntityOptions(vbLf & "Chọn điểm đo cần sửa: ")
        pPtOpts.AllowNone = True

        Dim prmEntity As PromptEntityResult
        prmEntity = acDoc.Editor.GetEntity(pPtOpts)

        ' If the first pick is not OK, only a message is written and the form reappears with its
        ' boxes unchanged.
        If prmEntity.Status = PromptStatus.OK Then
            Using acTrans As Transaction = acDoc.TransactionManager.StartTransaction()
            Dim acEnt As Object = acTrans.GetObject(prmEntity.ObjectId, OpenMode.ForRead)

            ' For any entity other than a block reference, nothing is filled in and the
            ' transaction still commits.
            If TypeOf (acEnt) Is BlockReference Then
                Dim acEntity As Entity = acEnt
                Dim myblockref As BlockReference = acTrans.GetObject(prmEntity.ObjectId, OpenMode.ForRead)
                Dim myblocktablerec As BlockTableRecord = acTrans.GetObject(myblockref.BlockTableRecord, OpenMode.ForRead)

                ' The name and attribute flag are copied out before the record is disposed.
                Dim entityName As String = myblocktablerec.Name
                Dim blockDef As Boolean = myblocktablerec.HasAttributeDefinitions
                myblocktablerec.Dispose()

                Dim aFilterType(2) As TypedValue
                aFilterType.SetValue(New TypedValue(DxfCode.Start, "INSERT"), 0)
                aFilterType.SetValue(New TypedValue(DxfCode.BlockName, entityName), 1)
                aFilterType.SetValue(New TypedValue(DxfCode.HasSubentities, 1), 2)
                Dim acSelFtr As SelectionFilter = New SelectionFilter(aFilterType)

                Dim pPtOpts1 As PromptEntityOptions
                pPtOpts1 = New PromptEntityOptions(vbLf & "Chọn điểm đo cần sửa: ")
                pPtOpts.AllowNone = True

                Dim prmEntity1 As PromptEntityResult
                prmEntity1 = acDoc.Editor.GetEntity(pPtOpts1)

                ' Error or cancel on the second pick shows the form again and ends the handler; any
                ' other result goes on, but values are still read from the first pick.
                If prmEntity1.Status = PromptStatus.Error Then
                    Me.Visible = True
                    Return

                Else
                    If prmEntity1.Status = PromptStatus.Cancel Then
                        Me.Visible = True
                        Return
                    Else

                    End If
                End If


                ' pointId is assigned only after the second pick has passed, so cancelling keeps
                ' the previously selected block as the target of Update.
                Dim oidcl As ObjectIdCollection = New ObjectIdCollection(New ObjectId() {prmEntity.ObjectId})
                pointId = prmEntity.ObjectId

                Dim PID As ObjectId

                For Each PID In oidcl
                    'open block object and read its attributes
                    Dim mybl As BlockReference = acTrans.GetObject(PID, OpenMode.ForRead)
                    Dim atcl As AttributeCollection = mybl.AttributeCollection
                    ' A block with no attributes only writes a message, but it still becomes
                    ' pointId.
                    If atcl.Count > 0 Then
                        Dim atID As ObjectId
                        For Each atID In atcl
                            'open single attibute
                            Dim At As AttributeReference = acTrans.GetObject(atID, OpenMode.ForRead)

                            ' The attribute count decides where the height comes from. With three
                            ' attributes, Val turns the Elev text into a number, so "12.5m" shows
                            ' 12.5. With four, the block's insertion Z is shown and the Elev text
                            ' is ignored. With any other count, no box is filled.
                            If atcl.Count = 3 Then
                                If At.Tag = "Point" Then txtPointName.Text = At.TextString
                                If At.Tag = "Elev" Then txtPointHeight.Text = Val(At.TextString)
                                If At.Tag = "Desc" Then txtPointPcode.Text = At.TextString
                            End If

                            If atcl.Count = 4 Then
                                If At.Tag = "Point" Then txtPointName.Text = At.TextString
                                If At.Tag = "Elev" Then txtPointHeight.Text = mybl.Position.Z
                                If At.Tag = "Desc" Then txtPointPcode.Text = At.TextString
                            End If

                        Next

                    Else
                        acDoc.Editor.WriteMessage("Block không có Attribute!" & vbLf)
                    End If
                Next
            End If
            acEnt.Dispose()
                acTrans.Commit()
            End Using
        Else
            acDoc.Editor.WriteMessage("Chưa chọn được đối tượng.")
        End If
        Me.Visible = True
    End Sub

    Private Sub btPointUpdate_Click(sender As Object, e As EventArgs) Handles btPointUpdate.Click
        ' Exits when no block has been picked since the form opened.
        If pointId.IsNull Then Exit Sub
        Dim acDoc As Document = Autodesk.AutoCAD.ApplicationServices.Application.DocumentManager.MdiActiveDocument
        ' A form is outside any command, so the drawing is locked for the change.
        Using acLck As DocumentLock = acDoc.LockDocument
            Using acTrans As Transaction = acDoc.TransactionManager.StartTransaction()
                Dim mybl As BlockReference = acTrans.GetObject(pointId, OpenMode.ForWrite)
                ' Every attribute is opened for write, but only the three known tags are changed;
                ' others keep their text.
                For Each atID As ObjectId In mybl.AttributeCollection
                    Dim At As AttributeReference = acTrans.GetObject(atID, OpenMode.ForWrite)
                    If At.Tag = "Point" Then At.TextString = txtPointName.Text
                    ' The height box is written as typed into the Elev text, and the block's
                    ' position is not moved. For a four-attribute block whose box showed Z = 7,
                    ' entering 8 sets Elev to "8" while Z stays 7.
                    If At.Tag = "Elev" Then At.TextString = txtPointHeight.Text
                    If At.Tag = "Desc" Then At.TextString = txtPointPcode.Text
                Next
                acTrans.Commit()
            End Using
        End Using
    End Sub

    Private Sub btPointExit_Click(sender As Object, e As EventArgs) Handles btPointExit.Click
        ' Closing discards the form; any text not yet written by Update is lost.
        Me.Close()
    End Sub

End Class
