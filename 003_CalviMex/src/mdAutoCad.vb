Module mdAutoCad
    Public Acad As Object
    Public Enum acAcadLink
        Link = 1
        NewSession = 2
        LinkNewSession = 3
    End Enum
    Public Function ACADLink(ByRef acad_app As Object, Optional ByVal op As acAcadLink = acAcadLink.Link, Optional ByVal Visible As Boolean = True) As Boolean
        Dim acadState As Object
        Select Case op
            'lien ket toi phan mem dang chay
            Case acAcadLink.Link
                Try
                    acad_app = GetObject(, "AutoCAD.Application")
                Catch
                    Dim ans As Boolean = MsgBox("AutoCAD chưa chạy, khởi động nó ?", vbYesNo, "Chú ý") = vbYes
                    If ans Then
                        Try
                            acad_app = CreateObject("AutoCAD.Application", "")
                        Catch
                            MsgBox("Có lỗi khi khởi động AutoCAD!", MsgBoxStyle.Information, "Chú ý")
                            Return False
                        End Try
                    Else
                        Return False
                    End If
                End Try
                'lien ket toi phien dang chay hoac phien moi
            Case acAcadLink.LinkNewSession
                ' Unlike Link, starts a new instance without asking the user.
                Try
                    acad_app = GetObject(, "AutoCAD.Application")
                Catch
                    Try
                        acad_app = CreateObject("AutoCAD.Application", "")
                    Catch
                        MsgBox("Có lỗi khi khởi động AutoCAD!", MsgBoxStyle.Information, "Chú ý")
                        Return False
                    End Try
                End Try
                'hien dien lien ket toi mot phien moi
            Case acAcadLink.NewSession
                Try
                    acad_app = CreateObject("AutoCAD.Application", "")
                Catch
                    MsgBox("Có lỗi khi khởi động AutoCAD!", MsgBoxStyle.Information, "Chú ý")
                    Return False
                End Try
        End Select

        'kiem tra xem phan mem da san sang de nhan cac lenh
        Try
            ' Returns False with no message when the state cannot be read, yet acad_app keeps the
            ' instance already attached or started.
            acadState = acad_app.GetAcadState
        Catch
            Return False
        End Try
        Try
            ' If reading IsQuiescent itself fails, the error is ignored and the link still counts
            ' as ready; only a confirmed busy state returns False.
            If Not acadState.IsQuiescent Then
                MsgBox("AutoCAD chưa sẵn sàng. Hãy đóng hộp thoại đang mở hoặc thoát khỏi lệnh đang thực hiện", MsgBoxStyle.Critical, "Chú ý")
                Return False
            End If
        Catch
        End Try
        ' Visibility is only set once the readiness check has passed.
        acad_app.Visible = Visible
        Return True
    End Function
    Public Function ACADLink(Optional ByVal op As acAcadLink = acAcadLink.Link, Optional ByVal Visible As Boolean = True) As Boolean
        ' Stores the link in the module-level Acad.
        Return ACADLink(Acad, op, Visible)
    End Function
    ''' <summary>
    ''' Trả về các tên thuộc tính của Bảng
    ''' </summary>
    ''' <param name="colls">Bảng gồm các thuộc tính. Mỗi thuộc tính có một tên</param>
    ''' <returns>Mảng chứa tên các thuộc tính của Bảng</returns>
    Public Function GetCollections(ByVal colls As Object) As String()
        Try
            ' A Count of zero gives itemNames(-1), an empty array; any failure while reading names
            ' returns Nothing, never a partial array.
            Dim itemNames(colls.Count - 1) As String
            For i As Integer = 0 To colls.Count - 1
                itemNames(i) = colls.Item(i).Name
            Next
            Return itemNames
        Catch
            Return Nothing
        End Try
    End Function
End Module
