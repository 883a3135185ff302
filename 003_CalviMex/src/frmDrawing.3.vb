' Lets the user draw an axis-aligned rectangle on the CAD control by picking or typing two
' opposite corners, and handles two form-level events. Func_DOBOX runs the command loops that
' collect both corners and then adds the finished polyline. Once the first corner is set,
' Drag_DOBOX redraws a preview rectangle between that corner and the cursor. The first corner must
' be stored with CmdSetBasePoint before dragging, because the preview reads it back with
' CmdGetPoint.
Option Strict Off
Option Explicit On


Imports System.Drawing.Drawing2D
Imports GMap.NET
Imports GMap.NET.WindowsForms
Imports GMap.NET.MapProviders
Imports System.Management

Partial Friend Class frmDrawing
    Inherits System.Windows.Forms.Form

    Public WithEvents dlgCommonDialogSave As System.Windows.Forms.SaveFileDialog
    Public WithEvents mnuTools5 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuTep2 As System.Windows.Forms.ToolStripSeparator
    ''' <summary>
    ''' Shared CAD control; every drawing, prompting and conversion call in this file goes through
    ''' it.
    ''' </summary>
    Public WithEvents Draw As AxVECAD_OCXLib.AxVecad
    Public WithEvents mnuKLMatcat As System.Windows.Forms.ToolStripMenuItem

#Region "FUNCTION MOI"
#Region "Function Create Line,Area,Circle"
    ''' <summary>
    ''' Always returns 0, whether the box was added or the command ended early.
    ''' </summary>
    Private Function Func_DOBOX() As Integer
        Dim x1, y1, z1 As Double
        Dim x2, y2, z2 As Double
        Dim resultCode As Integer
        Dim userString As String
        Dim pointGot As Boolean

        'First point
        Do
            Draw.CmdPrompt("Nhap diem goc 1:", "")
            resultCode = Draw.CmdUserInput()
            ' Only codes 1 and 3 stay in the loop to be handled as a point; every other code
            ' leaves the loop and ends the command at the check after it.
            Select Case resultCode
                Case 2
                    Exit Do
                Case 1
                    'Use as is
                Case 4
                    Exit Do
                Case 3
                    'Typed keys are automatically echoed
                Case Else
                    Exit Do
            End Select

            ' Code 1 means a point is ready to read; otherwise the typed text is parsed below, and
            ' a parse failure prompts again instead of ending the command.
            If (resultCode = 1) Then
                Draw.CmdGetInputPoint(x1, y1, z1)
                'Add to lines on screen
                Draw.CmdAddPoint(x1, y1, z1)
                'Set point as reference for future dragging
                Draw.CmdSetBasePoint(x1, y1, z1)
                Exit Do
            End If

            userString = Draw.CmdGetInputStr()
            pointGot = Draw.CmdStrToPoint(userString, x1, y1, z1)

            'Validate point
            If (pointGot = True) Then
                'Add to lines on screen
                Draw.CmdAddPoint(x1, y1, z1)
                'Set point as reference for future dragging
                Draw.CmdSetBasePoint(x1, y1, z1)
                Exit Do
            Else
                Draw.CmdPrompt("Invalid point", "")
            End If
        Loop
        ' Cancels the box when the loop ended on any code other than 1 or 3; a parsed string also
        ' leaves resultCode at 3, so it passes.
        If (resultCode <> 1 And resultCode <> 3) Then
            Return 0
        End If

        'Second point
        Do
            Draw.CmdPrompt("Input second corner:", "")
            resultCode = Draw.CmdUserInput()
            Select Case resultCode
                Case 2
                    Exit Do
                Case 1
                    'Use as is
                Case 4
                    Exit Do
                Case 3
                    'Typed keys are automatically echoed
                Case Else
                    Exit Do
            End Select

            If (resultCode = 1) Then
                Draw.CmdGetInputPoint(x2, y2, z2)
                Exit Do
            End If

            userString = Draw.CmdGetInputStr()
            pointGot = Draw.CmdStrToPoint(userString, x2, y2, z2)

            'Validate point
            If (pointGot = True) Then
                Exit Do
            Else
                Draw.CmdPrompt("Invalid point", "")
            End If
        Loop
        ' Same exit rule as for the first corner.
        If (resultCode <> 1 And resultCode <> 3) Then
            Return 0
        End If

        'Finish
        Draw.ClearVertices()
        ' Corners go round the rectangle at the first corner's height, ignoring z2: corners (0,0)
        ' and (10,5) give (0,0), (0,5), (10,5), (10,0).
        Draw.AddVertex(x1, y1, z1)
        Draw.AddVertex(x1, y2, z1)
        Draw.AddVertex(x2, y2, z1)
        Draw.AddVertex(x2, y1, z1)
        Draw.AddPolyline(0, 1)

        Draw.Update()
        Return 0
    End Function
    ''' <summary>
    ''' Returns 1 while a preview was drawn, so dragging continues; with any other nPoints it draws
    ''' nothing and returns 0.
    ''' </summary>
    Private Function Drag_DOBOX(ByVal nPoints As Integer, ByVal x As Double, ByVal y As Double, ByVal z As Double) As Integer
        Dim nextPoint As Integer
        Dim cursorType As Integer
        Dim x1, y1, z1 As Double

        nextPoint = 0
        cursorType = 0
        'First point
        If (nPoints = 1) Then
            ' Reads back the base point set by Func_DOBOX after the first corner.
            Draw.CmdGetPoint(cursorType, x1, y1, z1) 'Toa do diem goc cua HCN
            'Vertices
            Draw.DrawAddVertex((x1), (y1), CDbl(z))
            'Vertices
            Draw.DrawAddVertex((x), (y1), CDbl(z))
            'Vertices
            Draw.DrawAddVertex((x), (y), CDbl(z))
            'Vertices
            Draw.DrawAddVertex((x1), (y), CDbl(z))
            'Vertices
            Draw.DrawAddVertex((x1), (y1), CDbl(z))

            Draw.DrawPolyline()
            'Drag second point
            nextPoint = 1
        End If

        Drag_DOBOX = nextPoint
    End Function

#End Region

    Public Sub ConvertFont_SHX_to_VCF_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ConvertFont_SHX_to_VCF.Click
        Draw.SHX2VCF()
    End Sub


    Private Sub frmDrawing_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
        ' Restores the document window to normal size once this form is disposed.
        My.Forms.frmDocument.WindowState = FormWindowState.Normal
    End Sub

#End Region

End Class
