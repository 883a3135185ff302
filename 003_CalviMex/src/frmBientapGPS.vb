' Declares the designer half of a Windows Forms form: the constructor builds the controls through
' InitializeComponent, and Dispose releases the component container before handing off to the base
' form. The controls are four tab pages holding path text boxes, two pattern combo boxes, a pair
' of radio buttons in a group box and four picture boxes. The remaining class-level fields
' (counters, a StringBuilder, strings, a flag and arrays of Point, Edge and Triangle) can be read
' and changed by any method of the partial class.
Imports System
Imports System.Math
Imports System.IO.File
Imports Microsoft.VisualBasic
Imports System.Text
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmBientapGPS
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' InitializeComponent must run first so the WithEvents control fields are assigned before
    ''' anything touches them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes the base Dispose run even if disposing the container throws.
        Try
            ' On the finalizer path disposing is False, so the managed container is left alone.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents txtPathVectorProcessTTC As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtPath3DAdjustmentTTC As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents radElevation As System.Windows.Forms.RadioButton
    Friend WithEvents radHeight As System.Windows.Forms.RadioButton
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtPathReadGPSPro As System.Windows.Forms.TextBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents cboPatternCompass As System.Windows.Forms.ComboBox
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents txtPathAdjustmentCompass As System.Windows.Forms.TextBox
    Friend WithEvents txtPathReportTTC As System.Windows.Forms.TextBox
    Friend WithEvents txtPathReportGPSPro As System.Windows.Forms.TextBox
    Friend WithEvents txtPathReportCompass As System.Windows.Forms.TextBox
    Friend WithEvents txtPathReportTBC As System.Windows.Forms.TextBox
    Friend WithEvents txtPathAdjustmentTBC As System.Windows.Forms.TextBox
    Friend WithEvents cboPatternTBC As System.Windows.Forms.ComboBox

    ''' <summary>
    ''' As class-level fields these counters keep their values between calls, so every method of the
    ''' class uses the same i, j and k.
    ''' </summary>
    Dim i As Int32, j As Int32, k As Int32, id As Int32, ic As Integer
    Dim ndiem As Int32, ncanhdo As Int32, ncanh As Int32, nBaselines As Int32, ntgiac As Int32, sdg As Int32, ndohinh As Int32
    Dim mo As Double, stb As Double
    ''' <summary>
    ''' Created once per form, so its text keeps growing across uses unless it is cleared.
    ''' </summary>
    Dim XauBuilder As New StringBuilder
    Dim XauString As String
    Dim Zone, TenCT, PathReport As String
    Dim RatioCheck As Boolean = True
    ''' <summary>
    ''' These arrays have no size and stay Nothing until they are given one.
    ''' </summary>
    Dim diem() As Point, canh() As Edge, Baseline() As Edge
    Dim tgiac() As Triangle
End Class
